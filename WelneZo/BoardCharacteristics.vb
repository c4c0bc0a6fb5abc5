' Edits the test record for one distribution board on a certificate, held in a `DBTest`. `init`
' binds a record and copies its fields into the controls. The controls then hold the working
' values, and `Save` copies them back. So nothing the user types reaches the record until `Save`
' runs. `FillFromProject` and `FillMobileEOM` refresh the fields from other sources. The button
' handlers fill instrument and tester fields from picker dialogs or defaults. Three handlers push
' tester, instrument or date values into every `DBTest` on the same certificate.
Imports ElectricalOMCommon
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class BoardCharacteristics
    ''' <summary>
    ''' Record bound by `init` and unbound by `Clear`. While it is Nothing, `Save`,
    ''' `FillFromProject`, `FillMobileEOM` and the three apply-to-all handlers do nothing.
    ''' `ShowImages` still passes it to the images dialog.
    ''' </summary>
    Private _dbtest As DBTest
    ''' <summary>
    ''' Set True just before `init` writes the controls and back to False at the end of `init`. If
    ''' an assignment in `init` throws, it stays True.
    ''' </summary>
    Private UnderInit As Boolean = False

    ''' <summary>
    ''' Overwrites supply and protective-device fields with values taken from the board model
    ''' reached through `_dbtest.db`, not from the stored record. It writes only to the controls, so
    ''' `Save` is still needed to keep the result. It does nothing unless both the record and the
    ''' model are present. Location is filled for every board. Description, measured RCD values,
    ''' instruments, tester and SPD status are never touched.
    ''' </summary>
    Public Sub FillFromProject()
        If _dbtest IsNot Nothing Then
            If _dbtest.db IsNot Nothing Then
                Dim board As db = _dbtest.db
                TextBoxExLocation.Text = board.PremisesSettings.PremisesTypeDescription

                ' Only a board that is not main gets derived supply values. A main board falls to
                ' the Else branch, which blanks them.
                If _dbtest.IsMain = False Then
                    TextBoxExSupplyFrom.Text = _dbtest.GetFedFrom()
                    ' The board's type value goes into the number-of-phases box as text, and the
                    ' same value is reused below for RCD poles.
                    TextBoxExNoPhases.Text = board.type

                    ' Type 1 takes the phase voltage and sets the phase sequence to "N/A". Any
                    ' other type takes the three-phase voltage and leaves the phase sequence as it
                    ' was. `Math.Round` uses banker's rounding by default: 230.4 shows as 230,
                    ' 229.5 as 230, and 230.5 also as 230.
                    If board.type = 1 Then
                        TextBoxExVolatage.Text = Math.Round(board.VoltsPhase)
                        ComboBoxPhaseSeruence.SelectedItem = "N/A"
                    Else
                        TextBoxExVolatage.Text = Math.Round(board.VoltsThreePhase)
                    End If

                    ' When `useCPD` is False, the OCPD standard and rating boxes keep whatever
                    ' text they already held.
                    If board.useCPD Then
                        TextBoxExOCPD_BSEN.Text = board.DeviceInSC.DeviceFamelyParent.Compliance
                        TextBoxExOCPD_Rating.Text = board.DeviceInSC.getEffectiveRating(board.DeviceSettings)
                    End If
                    ' The incomer device wins when its residual-current rating, computed with the
                    ' incomer device settings, is above zero. Otherwise the separate incomer RCD
                    ' device is used if `_useIncomerEarth` is set. When neither applies, the three
                    ' RCD boxes keep their previous text.
                    If board.useIncomerSC AndAlso board.DeviceInIncomerSC.IDn_RCD(board._DeviceSettingsIncomer) > 0 Then
                        TextBoxExRCD_BSEN.Text = board.DeviceInIncomerSC.DeviceFamelyParent.Compliance
                        TextBoxExRCD_Poles.Text = board.type
                        TextBoxExRCD_mA.Text = board.DeviceInIncomerSC.IDn_RCD(board._DeviceSettingsIncomer)
                    Else
                        If board._useIncomerEarth Then
                            TextBoxExRCD_BSEN.Text = board.DeviceInIncomerRCD.DeviceFamelyParent.Compliance
                            TextBoxExRCD_Poles.Text = board.type
                            TextBoxExRCD_mA.Text = board.IncomerIDn_RCD
                        End If

                    End If

                    ' SPD type comes from the board-level SPD settings when present. Otherwise it
                    ' comes from the first node flagged as an SPD; `Exit For` stops the search at
                    ' that first match. With no match the SPD box is left unchanged.
                    If board.useIncomerSPD Then
                        If board._SPDSettings IsNot Nothing Then
                            ComboBoxSPDDetails.Text = board._SPDSettings.Type
                        Else
                            For Each comp As ElectricalOMCommon.element In board.Nodes
                                If comp.SPD Then
                                    ComboBoxSPDDetails.Text = comp._SPDSettings.Type
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Else
                    ' Main-board branch. Besides the supply and device fields, Zs and Ipf are
                    ' blanked here too, whereas the non-main branch never touches them.
                    TextBoxExSupplyFrom.Text = ""
                    TextBoxExNoPhases.Text = ""
                    TextBoxExVolatage.Text = ""
                    TextBoxExOCPD_BSEN.Text = ""
                    TextBoxExOCPD_Rating.Text = ""
                    TextBoxExRCD_BSEN.Text = ""
                    TextBoxExRCD_Poles.Text = ""
                    TextBoxExRCD_mA.Text = ""
                    TextBoxExZs.Text = ""
                    TextBoxExIpf.Text = ""
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Unbinds the record before blanking the boxes, so a later `Save` writes nothing back. The
    ''' test date, the signature check box and the tester combo's Tag are not reset here. They keep
    ''' their last values until the next `init`.
    ''' </summary>
    Public Sub Clear()

        _dbtest = Nothing

        TextBoxExDescription.Text = ""
        TextBoxExLocation.Text = ""
        TextBoxExSupplyFrom.Text = ""
        TextBoxExNoPhases.Text = ""
        TextBoxExVolatage.Text = ""
        TextBoxExOCPD_BSEN.Text = ""
        TextBoxExOCPD_Rating.Text = ""
        TextBoxExRCD_BSEN.Text = ""
        TextBoxExRCD_Poles.Text = ""
        TextBoxExRCD_mA.Text = ""
        TextBoxExZs.Text = ""
        TextBoxExIpf.Text = ""
        TextBoxExRCD_IDn.Text = ""
        TextBoxExRCD_5IDn.Text = ""
        ComboBoxSupplyPolarity.Text = ""
        ComboBoxPhaseSeruence.Text = ""
        TextEditContinuity.Text = ""
        TextEditEarthElectrode.Text = ""
        TextEditInstulation.Text = ""
        TextEditZs.Text = ""
        TextEditMultiFunctional.Text = ""
        TextEditRCD.Text = ""
        TextBoxExDetailsCircuitsVulnerable.Text = ""
        TextBoxOtherCable.Text = ""
        ComboBoxSPDDetails.Text = ""
        ComboBoxSPDStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Asks for confirmation, pulls results into the bound record through `CopyFromMobileEOM`, then
    ''' rebinds. Any edits made in the controls and not yet saved are replaced by the refreshed
    ''' record values. Any exception is reported in a message box instead of propagating.
    ''' </summary>
    Public Sub FillMobileEOM()

        Try
            If _dbtest IsNot Nothing Then
                If MessageBox.Show("This action will change all test results and include the latest MobileEOM results, if available. Continue?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                    _dbtest.CopyFromMobileEOM(Nothing)
                    ' The copy changes only the record, so `init` must run again for the controls
                    ' to show the new values.
                    Me.init(_dbtest)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Modal dialog for the record's images. It is disposed explicitly after closing because
    ''' `ShowDialog` does not dispose the form.
    ''' </summary>
    Public Sub ShowImages()
        Dim imagesDialog As New DBImages
        imagesDialog._init(Me._dbtest)
        imagesDialog.ShowDialog(Me)
        imagesDialog.Dispose()
    End Sub
    ''' <summary>
    ''' Binds the given record and copies its fields into the controls; `Save` mirrors this mapping
    ''' field for field. A field added here must be added there as well, or its edits will be lost.
    ''' Passing Nothing keeps the previous binding and leaves the controls as they were.
    ''' </summary>
    Public Sub init(DBTest As DBTest)


        If DBTest IsNot Nothing Then

            _dbtest = DBTest

            UnderInit = True

            TextBoxExDescription.Text = DBTest.Description
            TextBoxExLocation.Text = DBTest.Location
            TextBoxExSupplyFrom.Text = DBTest.SupplyFrom
            TextBoxExNoPhases.Text = DBTest.NoOfPhases
            TextBoxExVolatage.Text = DBTest.Nominal_Voltage

            TextBoxExOCPD_BSEN.Text = DBTest.OCPD_BSEN
            TextBoxExOCPD_Rating.Text = DBTest.OCPD_Rating

            TextBoxExRCD_BSEN.Text = DBTest.RCD_BSEN
            TextBoxExRCD_Poles.Text = DBTest.RCD_Poles
            TextBoxExRCD_mA.Text = DBTest.RCD_mA

            TextBoxExZs.Text = DBTest.Zs
            TextBoxExIpf.Text = DBTest.Ipf
            TextBoxExRCD_IDn.Text = DBTest.RCD_iDn
            TextBoxExRCD_5IDn.Text = DBTest.RCD_5iDn
            ComboBoxSupplyPolarity.Text = DBTest.Supply_Polarity
            ComboBoxPhaseSeruence.Text = DBTest.Phase_Sequence


            TextEditContinuity.Text = DBTest.Test_Continuity_Instrument
            TextEditEarthElectrode.Text = DBTest.Test_ElectrodeResistance_Instrument
            TextEditInstulation.Text = DBTest.Test_InsulationResistance_Instrument
            TextEditZs.Text = DBTest.Test_EarthFaultLoop_Instrument
            TextEditMultiFunctional.Text = DBTest.Test_MultiFunctional_Instrument
            TextEditRCD.Text = DBTest.Test_RCD_Instrument

            TextBoxExDetailsCircuitsVulnerable.Text = DBTest.Details_Circuits_Vulnerable
            TextBoxOtherCable.Text = DBTest.OtherCableType

            TestedDate.DateTime = DBTest.Tested_by_date
            ComboboxTested_Name.Text = DBTest.Tested_by_name
            TextEditTesterPosition.Text = DBTest.Tested_by_position
            ChecboxTested_UseSignature.Checked = DBTest.use_signature
            ' The Tag of the tester combo carries the signature file path alongside the name.
            ' `Save` and the apply-to-all handler read the path back from it.
            ComboboxTested_Name.Tag = DBTest.use_signature_file

            ComboBoxSPDDetails.Text = DBTest.SpdDetails
            ComboBoxSPDStatus.Text = DBTest.SpdStatus

            ' Applies the shared date-display format from `ElectricalInstalltionCertifiacatePage1`
            ' to the test-date editor.
            ElectricalInstalltionCertifiacatePage1.setDateFormt(TestedDate)

            ' Enables or disables each direct child control according to the record's lock flag.
            ' Controls nested inside a container follow that container's Enabled state, as
            ' WinForms does. Because this runs on every `init`, unlocking the record and calling
            ' `init` again re-enables the form.
            For Each cnt As Control In Me.Controls
                cnt.Enabled = Not _dbtest.Islocked
            Next

            UnderInit = False
        End If

    End Sub


    ''' <summary>
    ''' Writes every control value back into the bound record, the reverse of `init`, and does
    ''' nothing when no record is bound.
    ''' </summary>
    Public Sub Save()

        If _dbtest IsNot Nothing Then

            With _dbtest

                .Description = TextBoxExDescription.Text
                .Location = TextBoxExLocation.Text
                .SupplyFrom = TextBoxExSupplyFrom.Text
                .NoOfPhases = TextBoxExNoPhases.Text
                .Nominal_Voltage = TextBoxExVolatage.Text
                .OCPD_BSEN = TextBoxExOCPD_BSEN.Text
                .OCPD_Rating = TextBoxExOCPD_Rating.Text
                .RCD_BSEN = TextBoxExRCD_BSEN.Text
                .RCD_Poles = TextBoxExRCD_Poles.Text
                .RCD_mA = TextBoxExRCD_mA.Text
                .Zs = TextBoxExZs.Text
                .Ipf = TextBoxExIpf.Text
                .RCD_iDn = TextBoxExRCD_IDn.Text
                .RCD_5iDn = TextBoxExRCD_5IDn.Text
                .Supply_Polarity = ComboBoxSupplyPolarity.Text
                .Phase_Sequence = ComboBoxPhaseSeruence.Text

                .Test_Continuity_Instrument = TextEditContinuity.Text
                .Test_ElectrodeResistance_Instrument = TextEditEarthElectrode.Text
                .Test_InsulationResistance_Instrument = TextEditInstulation.Text
                .Test_EarthFaultLoop_Instrument = TextEditZs.Text
                .Test_MultiFunctional_Instrument = TextEditMultiFunctional.Text
                .Test_RCD_Instrument = TextEditRCD.Text

                .Details_Circuits_Vulnerable = TextBoxExDetailsCircuitsVulnerable.Text
                .OtherCableType = TextBoxOtherCable.Text
                .Tested_by_date = TestedDate.DateTime
                .Tested_by_name = ComboboxTested_Name.Text
                .Tested_by_position = TextEditTesterPosition.Text
                .use_signature = ChecboxTested_UseSignature.Checked
                ' The signature path stored in the Tag by `init` or by the engineer picker is
                ' saved with the name.
                .use_signature_file = ComboboxTested_Name.Tag

                .SpdDetails = ComboBoxSPDDetails.Text
                .SpdStatus = ComboBoxSPDStatus.Text

            End With
        End If

    End Sub

    ''' <summary>
    ''' Instrument picker for the multi-function field. `ActSelection` is turned on and the category
    ''' filter is pre-ticked before the dialog opens. Only an OK result overwrites the field, and
    ''' the dialog is disposed either way. The next five handlers follow the same pattern for other
    ''' categories.
    ''' </summary>
    Private Sub SimpleButtonTester_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_1.Click

        Dim instrumentDialog As New TestInstrumentDevicesList
        instrumentDialog.ActSelection = True
        instrumentDialog.CheckBoxFilterMultiFunctional.Checked = True
        If instrumentDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextEditMultiFunctional.Text = instrumentDialog.GetSelection()
        End If
        instrumentDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Same picker pattern, pre-filtered to insulation-resistance instruments and writing the
    ''' insulation field.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        Dim instrumentDialog As New TestInstrumentDevicesList
        instrumentDialog.ActSelection = True
        instrumentDialog.CheckBoxFilterInsulation.Checked = True
        If instrumentDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextEditInstulation.Text = instrumentDialog.GetSelection()
        End If
        instrumentDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Same picker pattern, pre-filtered to RCD testers and writing the RCD instrument field.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click

        Dim instrumentDialog As New TestInstrumentDevicesList
        instrumentDialog.ActSelection = True
        instrumentDialog.CheckBoxFilterRCD.Checked = True
        If instrumentDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextEditRCD.Text = instrumentDialog.GetSelection()
        End If
        instrumentDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Same picker pattern, pre-filtered to continuity instruments and writing the continuity
    ''' field.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click

        Dim instrumentDialog As New TestInstrumentDevicesList
        instrumentDialog.ActSelection = True
        instrumentDialog.CheckBoxFilterContinuity.Checked = True
        If instrumentDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextEditContinuity.Text = instrumentDialog.GetSelection()
        End If
        instrumentDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Same picker pattern, pre-filtered to earth-fault-loop (Zs) instruments and writing the Zs
    ''' instrument field.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click

        Dim instrumentDialog As New TestInstrumentDevicesList
        instrumentDialog.ActSelection = True
        instrumentDialog.CheckBoxFilterZs.Checked = True
        If instrumentDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextEditZs.Text = instrumentDialog.GetSelection()
        End If
        instrumentDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Same picker pattern, pre-filtered to earth-electrode instruments and writing the electrode
    ''' field.
    ''' </summary>
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click

        Dim instrumentDialog As New TestInstrumentDevicesList
        instrumentDialog.ActSelection = True
        instrumentDialog.CheckBoxFilterEarthingElectrode.Checked = True
        If instrumentDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextEditEarthElectrode.Text = instrumentDialog.GetSelection()
        End If
        instrumentDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Engineer picker filtered to testers. When the bound record's certificate has an associated
    ''' company, that company is preselected in the dialog.
    ''' </summary>
    Private Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click

        Dim engineerDialog As New EngineersList
        engineerDialog.ActSelection = True
        engineerDialog.CheckBoxFilterTester.Checked = True
        If _dbtest IsNot Nothing Then
            If _dbtest.Certificate IsNot Nothing Then
                If _dbtest.Certificate.AssociatedCompanyID IsNot Nothing Then engineerDialog.SelectedCompanyID = _dbtest.Certificate.AssociatedCompanyID
            End If
        End If

        If engineerDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The full name is written on OK even if the dialog reports no selected engineer. In
            ' that case the Tag, position and instruments are left as they were.
            ComboboxTested_Name.Text = engineerDialog.GetSelectionFullName()
            If engineerDialog.SelectionEngineer IsNot Nothing Then

                ComboboxTested_Name.Tag = engineerDialog.SelectionEngineer._row.SignatureFile
                TextEditTesterPosition.Text = engineerDialog.SelectionEngineer._row.Title

                Try
                    ' Ticks the signature box only when the engineer's signature file exists on
                    ' disk, and never unticks it. Errors from the existence check are ignored so
                    ' the selection still completes.
                    If File.Exists(engineerDialog.SelectionEngineer._row.SignatureFile) Then ChecboxTested_UseSignature.Checked = True
                Catch ex As Exception

                End Try


                If engineerDialog.SelectionEngineer._row IsNot Nothing Then
                    ' Optional fill of the six instrument fields from the engineer's defaults. A
                    ' category is looked up only when its stored ID is non-empty. Only the first
                    ' row returned is used. A category with an empty ID or no matching row keeps
                    ' its current text.
                    If MessageBox.Show("Fill the engineer's default test instruments?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        With engineerDialog.SelectionEngineer._row
                            If .DefaultInstrumentMultiFunction IsNot Nothing AndAlso .DefaultInstrumentMultiFunction.Length > 0 Then
                                Dim oInstrumentDataTable As DataSetUKForms.InstrumentDataTable = UKForms.InstrumentTA.GetDataByID(.DefaultInstrumentMultiFunction)
                                Dim oInstrumentRow As DataSetUKForms.InstrumentRow = Nothing
                                If oInstrumentDataTable.Rows.Count > 0 Then
                                    oInstrumentRow = oInstrumentDataTable.Item(0)
                                    TextEditMultiFunctional.Text = TestInstrumentDevicesList.getInstrumentString(oInstrumentRow)
                                End If
                            End If
                            If .DefaultInstrumentInsulationResistance IsNot Nothing AndAlso .DefaultInstrumentInsulationResistance.Length > 0 Then
                                Dim oInstrumentDataTable As DataSetUKForms.InstrumentDataTable = UKForms.InstrumentTA.GetDataByID(.DefaultInstrumentInsulationResistance)
                                Dim oInstrumentRow As DataSetUKForms.InstrumentRow = Nothing
                                If oInstrumentDataTable.Rows.Count > 0 Then
                                    oInstrumentRow = oInstrumentDataTable.Item(0)
                                    TextEditInstulation.Text = TestInstrumentDevicesList.getInstrumentString(oInstrumentRow)
                                End If
                            End If
                            If .DefaultInstrumentEarthingElectrode IsNot Nothing AndAlso .DefaultInstrumentEarthingElectrode.Length > 0 Then
                                Dim oInstrumentDataTable As DataSetUKForms.InstrumentDataTable = UKForms.InstrumentTA.GetDataByID(.DefaultInstrumentEarthingElectrode)
                                Dim oInstrumentRow As DataSetUKForms.InstrumentRow = Nothing
                                If oInstrumentDataTable.Rows.Count > 0 Then
                                    oInstrumentRow = oInstrumentDataTable.Item(0)
                                    TextEditEarthElectrode.Text = TestInstrumentDevicesList.getInstrumentString(oInstrumentRow)

                                End If
                            End If
                            If .DefaultInstrumentContinuity IsNot Nothing AndAlso .DefaultInstrumentContinuity.Length > 0 Then
                                Dim oInstrumentDataTable As DataSetUKForms.InstrumentDataTable = UKForms.InstrumentTA.GetDataByID(.DefaultInstrumentContinuity)
                                Dim oInstrumentRow As DataSetUKForms.InstrumentRow = Nothing
                                If oInstrumentDataTable.Rows.Count > 0 Then
                                    oInstrumentRow = oInstrumentDataTable.Item(0)
                                    TextEditContinuity.Text = TestInstrumentDevicesList.getInstrumentString(oInstrumentRow)
                                End If
                            End If
                            If .DefaultInstrumentRCD IsNot Nothing AndAlso .DefaultInstrumentRCD.Length > 0 Then
                                Dim oInstrumentDataTable As DataSetUKForms.InstrumentDataTable = UKForms.InstrumentTA.GetDataByID(.DefaultInstrumentRCD)
                                Dim oInstrumentRow As DataSetUKForms.InstrumentRow = Nothing
                                If oInstrumentDataTable.Rows.Count > 0 Then
                                    oInstrumentRow = oInstrumentDataTable.Item(0)
                                    TextEditRCD.Text = TestInstrumentDevicesList.getInstrumentString(oInstrumentRow)
                                End If
                            End If
                            If .DefaultInstrumentZs IsNot Nothing AndAlso .DefaultInstrumentZs.Length > 0 Then
                                Dim oInstrumentDataTable As DataSetUKForms.InstrumentDataTable = UKForms.InstrumentTA.GetDataByID(.DefaultInstrumentZs)
                                Dim oInstrumentRow As DataSetUKForms.InstrumentRow = Nothing
                                If oInstrumentDataTable.Rows.Count > 0 Then
                                    oInstrumentRow = oInstrumentDataTable.Item(0)
                                    TextEditZs.Text = TestInstrumentDevicesList.getInstrumentString(oInstrumentRow)
                                End If
                            End If


                        End With
                    End If
                End If
            End If
        End If
        engineerDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Loads default instruments from the application settings rather than from an engineer. Each
    ''' of the six lookups has its own Try, so a failure for one category leaves that field
    ''' unchanged and the rest still load. The outer Try guarantees the wait cursor is reset below
    ''' even if reading the settings throws.
    ''' </summary>
    Private Sub SimpleButtonLoadDefaultTestInstruments_Click(sender As Object, e As EventArgs) Handles SimpleButtonLoadDefaultTestInstruments.Click


        Me.Cursor = Cursors.WaitCursor

        Try
            Dim item As DataSetUKForms.SettingsRow = UKFormsSettings.GetSettings

            If item IsNot Nothing Then

                Try
                    ' `FirstOrDefault` yields Nothing when the ID matches no instrument row. That
                    ' Nothing is passed straight to `getInstrumentString`, and anything that
                    ' throws is swallowed.
                    TextEditContinuity.Text = TestInstrumentDevicesList.getInstrumentString(UKForms.InstrumentTA.GetDataByID(item.DefaultInstrumentContinuity).FirstOrDefault)
                Catch ex As Exception

                End Try
                Try
                    TextEditEarthElectrode.Text = TestInstrumentDevicesList.getInstrumentString(UKForms.InstrumentTA.GetDataByID(item.DefaultInstrumentEarthingElectrode).FirstOrDefault)
                Catch ex As Exception

                End Try
                Try
                    TextEditInstulation.Text = TestInstrumentDevicesList.getInstrumentString(UKForms.InstrumentTA.GetDataByID(item.DefaultInstrumentInsulationResistance).FirstOrDefault)
                Catch ex As Exception

                End Try
                Try
                    TextEditZs.Text = TestInstrumentDevicesList.getInstrumentString(UKForms.InstrumentTA.GetDataByID(item.DefaultInstrumentZs).FirstOrDefault)
                Catch ex As Exception

                End Try
                Try
                    TextEditMultiFunctional.Text = TestInstrumentDevicesList.getInstrumentString(UKForms.InstrumentTA.GetDataByID(item.DefaultInstrumentMultiFunction).FirstOrDefault)
                Catch ex As Exception

                End Try

                Try
                    TextEditRCD.Text = TestInstrumentDevicesList.getInstrumentString(UKForms.InstrumentTA.GetDataByID(item.DefaultInstrumentRCD).FirstOrDefault)
                Catch ex As Exception

                End Try


            End If

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the tester name, position and signature choice into every `DBTest` on the
    ''' certificate, including the bound one. It acts on any answer other than Cancel. Values are
    ''' read straight from the controls, so this does not depend on `Save` having run.
    ''' </summary>
    Private Sub SimpleButtonApplyToAll_Click(sender As Object, e As EventArgs) Handles SimpleButtonApplyToAllEngineerDetails.Click

        If _dbtest IsNot Nothing AndAlso _dbtest.Certificate IsNot Nothing AndAlso MessageBox.Show("Please confirm set to All DBs", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then

            Dim UseSignature As Boolean = False
            Dim useSignatureFile As String = ""

            ' The signature is carried over only when the Tag holds a path to an existing file.
            ' For example, a ticked box with a path whose file is missing still gives
            ' `use_signature` False and an empty file path on every board.
            If ComboboxTested_Name.Tag IsNot Nothing Then
                If System.IO.File.Exists(ComboboxTested_Name.Tag) Then
                    UseSignature = ChecboxTested_UseSignature.Checked
                    useSignatureFile = ComboboxTested_Name.Tag
                End If
            End If

            For Each db As DBTest In _dbtest.Certificate.DBTests

                db.Tested_by_name = ComboboxTested_Name.Text
                db.Tested_by_position = TextEditTesterPosition.Text
                db.use_signature = UseSignature
                db.use_signature_file = useSignatureFile

            Next

            MessageBox.Show("Success", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' After confirmation, copies all six instrument fields from the controls into every `DBTest`
    ''' on the certificate, the bound one included.
    ''' </summary>
    Private Sub SimpleButtonApplyAllTestInstruments_Click(sender As Object, e As EventArgs) Handles SimpleButtonApplyAllTestInstruments.Click

        If _dbtest IsNot Nothing AndAlso _dbtest.Certificate IsNot Nothing AndAlso MessageBox.Show("Please confirm set to All DBs", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then

            For Each db As DBTest In _dbtest.Certificate.DBTests

                db.Test_Continuity_Instrument = TextEditContinuity.Text
                db.Test_ElectrodeResistance_Instrument = TextEditEarthElectrode.Text
                db.Test_InsulationResistance_Instrument = TextEditInstulation.Text
                db.Test_EarthFaultLoop_Instrument = TextEditZs.Text
                db.Test_MultiFunctional_Instrument = TextEditMultiFunctional.Text
                db.Test_RCD_Instrument = TextEditRCD.Text

            Next

            MessageBox.Show("Success", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' After confirmation, copies the date shown in the test-date editor into every `DBTest` on the
    ''' certificate. Other fields on those records are left alone.
    ''' </summary>
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click

        If _dbtest IsNot Nothing AndAlso _dbtest.Certificate IsNot Nothing AndAlso MessageBox.Show("Please confirm set test date to All DBs", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then

            For Each db As DBTest In _dbtest.Certificate.DBTests

                db.Tested_by_date = TestedDate.DateTime

            Next

            MessageBox.Show("Success", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub
End Class
