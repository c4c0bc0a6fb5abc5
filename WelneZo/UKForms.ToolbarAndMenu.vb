' Toolbar, grid and context-menu handlers for the UKForms control, plus two shared helpers for
' filling in certificate data. Most handlers act on the certificate in the grid's focused row. The
' delete, copy and convert handlers change the project's Certificates list and then rebind the
' grid to a fresh BindingList built from it. SetTestInsutrumentDefaultSettings fills tester
' details and test-instrument strings. It reads them either from the settings and engineer tables
' through table adapters, or from a Hashtable filled on an earlier run. The Opening handler
' decides which menu items show, using the same type cases as the convert handler and
' HasLaterEdition.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Extensions
Imports DevExpress.Utils.Internal
Imports DevExpress.Utils.MVVM
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Extensions
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports MidaTraCommon

Partial Public Class UKForms
    Inherits UserControl

    ''' <summary>
    ''' Late-bound owner object. It is the key into Functions._GlobalData.ProjectsData when
    ''' deleting, and the target of the is_save call after a copy or conversion.
    ''' </summary>
    Public _main As Object

    ''' <summary>
    ''' Works in three modes. With Cashe Nothing, it reads the defaults and writes them to the
    ''' target. With run_cashe True, it also records each written value in Cashe under fixed keys.
    ''' With run_cashe False and a Cashe, it replays those keys without touching the database. In
    ''' record mode the Hashtable must not already hold a key being added, because Hashtable.Add
    ''' throws on a duplicate key.
    ''' </summary>
    Public Shared Sub SetTestInsutrumentDefaultSettings(ref As Object, Optional s As DataSetUKForms.SettingsRow = Nothing, Optional ByRef Cashe As Hashtable = Nothing, Optional run_cashe As Boolean = False)
        Dim cr As CertificateBase = Nothing
        Dim t As DBTest = Nothing
        ' Any other kind of ref leaves cr Nothing, and the method then changes nothing. A DBTest
        ' is handled through its own Certificate, so a test whose Certificate is Nothing is also
        ' left untouched.
        If TypeOf ref Is CertificateBase Then
            cr = ref
        ElseIf TypeOf ref Is DBTest Then
            t = ref
            cr = t.Certificate
        End If
        If Not cr Is Nothing Then
            ' Replay mode copies only the keys that are present. A key missing from the cache
            ' leaves the matching field as it was.
            If Not run_cashe AndAlso Not Cashe Is Nothing Then
                If Not t Is Nothing Then
                    ' The date is set to today on every replay, while name, position and signature
                    ' come only from cached keys.
                    t.Tested_by_date = Today()
                    If Cashe.ContainsKey("Tested_by_name") Then t.Tested_by_name = Cashe.Item("Tested_by_name")
                    If Cashe.ContainsKey("Tested_by_position") Then t.Tested_by_position = Cashe.Item("Tested_by_position")
                    If Cashe.ContainsKey("use_signature") Then t.use_signature = Cashe.Item("use_signature")
                    If Cashe.ContainsKey("use_signature_file") Then t.use_signature_file = Cashe.Item("use_signature_file")
                End If
                ' Each instrument goes to the DBTest when there is one. Otherwise it goes to the
                ' MinorWorksCertificate fields. Other certificate types without a test receive
                ' nothing.
                If Cashe.ContainsKey("Instrument_Zs") Then
                    If Not t Is Nothing Then
                        t.Test_EarthFaultLoop_Instrument = Cashe.Item("Instrument_Zs")
                    ElseIf TypeOf cr Is MinorWorksCertificate Then
                        CType(cr, MinorWorksCertificate).Instrument_Zs = Cashe.Item("Instrument_Zs")
                    End If
                End If
                If Cashe.ContainsKey("Instrument_Multifactional") Then
                    If Not t Is Nothing Then
                        t.Test_MultiFunctional_Instrument = Cashe.Item("Instrument_Multifactional")
                    ElseIf TypeOf cr Is MinorWorksCertificate Then
                        CType(cr, MinorWorksCertificate).Instrument_Multifactional = Cashe.Item("Instrument_Multifactional")
                    End If
                End If
                If Cashe.ContainsKey("Instrument_RCD") Then
                    If Not t Is Nothing Then
                        t.Test_RCD_Instrument = Cashe.Item("Instrument_RCD")
                    ElseIf TypeOf cr Is MinorWorksCertificate Then
                        CType(cr, MinorWorksCertificate).Instrument_RCD = Cashe.Item("Instrument_RCD")
                    End If
                End If
                If Cashe.ContainsKey("Instrument_InsulationResistance") Then
                    If Not t Is Nothing Then
                        t.Test_InsulationResistance_Instrument = Cashe.Item("Instrument_InsulationResistance")
                    ElseIf TypeOf cr Is MinorWorksCertificate Then
                        CType(cr, MinorWorksCertificate).Instrument_InsulationResistance = Cashe.Item("Instrument_InsulationResistance")
                    End If
                End If
                ' There is no MinorWorksCertificate field for the electrode instrument, so this
                ' key only ever reaches a DBTest.
                If Cashe.ContainsKey("Test_ElectrodeResistance_Instrument") Then
                    If Not t Is Nothing Then
                        t.Test_ElectrodeResistance_Instrument = Cashe.Item("Test_ElectrodeResistance_Instrument")
                    End If
                End If
                If Cashe.ContainsKey("Instrument_Continuily") Then
                    If Not t Is Nothing Then
                        t.Test_Continuity_Instrument = Cashe.Item("Instrument_Continuily")
                    ElseIf TypeOf cr Is MinorWorksCertificate Then
                        CType(cr, MinorWorksCertificate).Instrument_Continuily = Cashe.Item("Instrument_Continuily")
                    End If
                End If
                ' Returning here keeps replay from reading settings, engineers or instruments.
                Return
            End If

            Dim Zs_d As String = ""
            Dim MultiFunction_d As String = ""
            Dim RCD_d As String = ""
            Dim InsulationResistance_d As String = ""
            Dim EarthingElectrode_d As String = ""
            Dim Continuity_d As String = ""
            ' When no settings row is passed in, the stored settings are loaded. If those are
            ' Nothing too, the whole lookup is skipped, including the tester details.
            If s Is Nothing Then s = UKFormsSettings.GetSettings()
            If Not s Is Nothing Then
                Zs_d = s.DefaultInstrumentZs
                MultiFunction_d = s.DefaultInstrumentMultiFunction
                RCD_d = s.DefaultInstrumentRCD
                InsulationResistance_d = s.DefaultInstrumentInsulationResistance
                EarthingElectrode_d = s.DefaultInstrumentEarthingElectrode
                Continuity_d = s.DefaultInstrumentContinuity
                ' Engineer defaults override settings defaults one field at a time. For example,
                ' an engineer with a Zs instrument but no RCD instrument gets the engineer's Zs
                ' and the settings' RCD.
                If Not cr.AssociatedEngineerID Is Nothing Then
                    Dim engineers As DataSetUKForms.EngineersDataTable = EngineersTA.GetDataByID(cr.AssociatedEngineerID)
                    If Not engineers Is Nothing Then
                        If engineers.Rows.Count > 0 Then
                            ' Only the first row returned for the engineer ID is used.
                            Dim engineer As DataSetUKForms.EngineersRow = engineers.Rows(0)
                            If Not engineer.DefaultInstrumentZs Is Nothing Then Zs_d = engineer.DefaultInstrumentZs
                            If Not engineer.DefaultInstrumentMultiFunction Is Nothing Then MultiFunction_d = engineer.DefaultInstrumentMultiFunction
                            If Not engineer.DefaultInstrumentRCD Is Nothing Then RCD_d = engineer.DefaultInstrumentRCD
                            If Not engineer.DefaultInstrumentInsulationResistance Is Nothing Then InsulationResistance_d = engineer.DefaultInstrumentInsulationResistance
                            If Not engineer.DefaultInstrumentEarthingElectrode Is Nothing Then EarthingElectrode_d = engineer.DefaultInstrumentEarthingElectrode
                            If Not engineer.DefaultInstrumentContinuity Is Nothing Then Continuity_d = engineer.DefaultInstrumentContinuity
                            Dim use_signature_file As Boolean = False
                            ' The signature is used only when the engineer has a SignatureFile
                            ' path and FileExistsHelper reports that the file exists.
                            If Not engineer.SignatureFile Is Nothing AndAlso FileExistsHelper.FileExists(engineer.SignatureFile, 2000) Then
                                use_signature_file = True
                            End If
                            ' Tester fields are written only to a DBTest. With no usable signature
                            ' file, use_signature and use_signature_file keep their previous
                            ' values.
                            If Not t Is Nothing Then
                                t.Tested_by_date = Today()
                                t.Tested_by_name = engineer.FullName
                                t.Tested_by_position = engineer.Title
                                If use_signature_file Then
                                    t.use_signature = True
                                    t.use_signature_file = engineer.SignatureFile
                                End If
                            End If
                            ' Tester details are cached only in record mode, and only when an
                            ' engineer row was found. A replay then skips them for a certificate
                            ' that has no engineer.
                            If Not Cashe Is Nothing Then
                                If run_cashe Then
                                    Cashe.Add("Tested_by_name", engineer.FullName)
                                    Cashe.Add("Tested_by_position", engineer.Title)
                                    Cashe.Add("use_signature", use_signature_file)
                                    Cashe.Add("use_signature_file", engineer.SignatureFile)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Each instrument ID is looked up and turned into its display string by
                ' getInstrumentString. If no row matches, the field is left unchanged and no cache
                ' key is written, so a later replay also leaves it alone.
                If Not Zs_d Is Nothing Then
                    Dim r As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(Zs_d)
                    If r.Rows.Count > 0 Then
                        Dim instrument As DataSetUKForms.InstrumentRow = r.Rows(0)
                        Dim id As String = TestInstrumentDevicesList.getInstrumentString(instrument)
                        If Not t Is Nothing Then
                            t.Test_EarthFaultLoop_Instrument = id
                        ElseIf TypeOf cr Is MinorWorksCertificate Then
                            CType(cr, MinorWorksCertificate).Instrument_Zs = id
                        End If
                        If Not Cashe Is Nothing Then If run_cashe Then Cashe.Add("Instrument_Zs", id)
                    End If
                End If
                If Not MultiFunction_d Is Nothing Then
                    Dim r As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(MultiFunction_d)
                    If r.Rows.Count > 0 Then
                        Dim instrument As DataSetUKForms.InstrumentRow = r.Rows(0)
                        Dim id As String = TestInstrumentDevicesList.getInstrumentString(instrument)
                        If Not t Is Nothing Then
                            t.Test_MultiFunctional_Instrument = id
                        ElseIf TypeOf cr Is MinorWorksCertificate Then
                            CType(cr, MinorWorksCertificate).Instrument_Multifactional = id
                        End If
                        If Not Cashe Is Nothing Then If run_cashe Then Cashe.Add("Instrument_Multifactional", id)
                    End If
                End If
                If Not RCD_d Is Nothing Then
                    Dim r As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(RCD_d)
                    If r.Rows.Count > 0 Then
                        Dim instrument As DataSetUKForms.InstrumentRow = r.Rows(0)
                        Dim id As String = TestInstrumentDevicesList.getInstrumentString(instrument)
                        If Not t Is Nothing Then
                            t.Test_RCD_Instrument = id
                        ElseIf TypeOf cr Is MinorWorksCertificate Then
                            CType(cr, MinorWorksCertificate).Instrument_RCD = id
                        End If
                        If Not Cashe Is Nothing Then If run_cashe Then Cashe.Add("Instrument_RCD", id)
                    End If
                End If
                If Not InsulationResistance_d Is Nothing Then
                    Dim r As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(InsulationResistance_d)
                    If r.Rows.Count > 0 Then
                        Dim instrument As DataSetUKForms.InstrumentRow = r.Rows(0)
                        Dim id As String = TestInstrumentDevicesList.getInstrumentString(instrument)
                        If Not t Is Nothing Then
                            t.Test_InsulationResistance_Instrument = id
                        ElseIf TypeOf cr Is MinorWorksCertificate Then
                            CType(cr, MinorWorksCertificate).Instrument_InsulationResistance = id
                        End If
                        If Not Cashe Is Nothing Then If run_cashe Then Cashe.Add("Instrument_InsulationResistance", id)
                    End If
                End If
                ' The electrode instrument, as in replay, is written only to a DBTest, though it
                ' is still cached for later tests.
                If Not EarthingElectrode_d Is Nothing Then
                    Dim r As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(EarthingElectrode_d)
                    If r.Rows.Count > 0 Then
                        Dim instrument As DataSetUKForms.InstrumentRow = r.Rows(0)
                        Dim id As String = TestInstrumentDevicesList.getInstrumentString(instrument)
                        If Not t Is Nothing Then
                            t.Test_ElectrodeResistance_Instrument = id
                        End If
                        If Not Cashe Is Nothing Then If run_cashe Then Cashe.Add("Test_ElectrodeResistance_Instrument", id)
                    End If
                End If
                If Not Continuity_d Is Nothing Then
                    Dim r As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(Continuity_d)
                    If r.Rows.Count > 0 Then
                        Dim instrument As DataSetUKForms.InstrumentRow = r.Rows(0)
                        Dim id As String = TestInstrumentDevicesList.getInstrumentString(instrument)
                        If Not t Is Nothing Then
                            t.Test_Continuity_Instrument = id
                        ElseIf TypeOf cr Is MinorWorksCertificate Then
                            CType(cr, MinorWorksCertificate).Instrument_Continuily = id
                        End If
                        If Not Cashe Is Nothing Then If run_cashe Then Cashe.Add("Instrument_Continuily", id)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three row types are formatted the same way, as Address1, City and County joined by ", ".
    ''' For example, "1 High St", "Leeds" and "West Yorkshire" give "1 High St, Leeds, West
    ''' Yorkshire". Any other object, including Nothing, gives an empty string.
    ''' </summary>
    Public Shared Function GetAddress(obj As Object) As String
        If TypeOf obj Is DataSetUKForms.ClientRow Then
            Dim addr As DataSetUKForms.ClientRow = obj
            Return addr.Address1 & ", " & addr.City & ", " & addr.County
        ElseIf TypeOf obj Is DataSetUKForms.AddressesRow Then
            Dim addr As DataSetUKForms.AddressesRow = obj
            Return addr.Address1 & ", " & addr.City & ", " & addr.County
        ElseIf TypeOf obj Is DataSetUKForms.CompanyRow Then
            Dim addr As DataSetUKForms.CompanyRow = obj
            Return addr.Address1 & ", " & addr.City & ", " & addr.County
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Negative handles, which occur when no data row is focused, are ignored.
    ''' </summary>
    Private Sub ToolStripButtonLoad_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLoad.Click
        If Me.GridView1.FocusedRowHandle >= 0 Then LoadCertificate(Me.GridView1.FocusedRowHandle)
    End Sub

    Private Sub ToolStripButtonCertificatesManager_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCertificatesManager.Click
        Dim frm As New CertificatesRegistry
        frm.ShowDialog()
    End Sub

    Private Sub BandedGridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Clears the cell button rectangle in whichever column is at visible index 0, so no cell
        ' button area is laid out there even if the columns are reordered.
        If e.Column.VisibleIndex = 0 Then CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
    End Sub

    Private Sub ToolStripButtonClients_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClients.Click
        Dim ls As New ClientsList
        ls.ShowDialog()
    End Sub

    Private Sub ToolStripButtonCompanies_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCompanies.Click
        Dim ls As New CompaniesList
        ls.ShowDialog()
    End Sub

    Private Sub ToolStripButtonSettings_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSettings.Click
        Dim f As New UKFormsSettings
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves the six default instruments chosen in the dialog onto the selected engineer. Nothing
    ''' is saved on Cancel or when no engineer is picked.
    ''' </summary>
    Private Sub ToolStripButtonDevicesToEngineers_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDevicesToEngineers.Click
        Dim f As New EngineerInstumets
        If f.ShowDialog() = DialogResult.OK Then
            If Not f.SearchLookUpEditEngineers.EditValue Is Nothing Then
                Dim engineers As DataSetUKForms.EngineersDataTable = EngineersTA.GetDataByID(f.SearchLookUpEditEngineers.EditValue)
                If engineers.Rows.Count > 0 Then
                    Dim engineer As DataSetUKForms.EngineersRow = engineers.Rows(0)
                    engineer.DefaultInstrumentZs = f.SearchLookUpEditZs.EditValue
                    engineer.DefaultInstrumentContinuity = f.SearchLookUpEditContinuity.EditValue
                    engineer.DefaultInstrumentMultiFunction = f.SearchLookUpEditMultifunction.EditValue
                    engineer.DefaultInstrumentRCD = f.SearchLookUpEditRCD.EditValue
                    engineer.DefaultInstrumentInsulationResistance = f.SearchLookUpEditInsulation.EditValue
                    engineer.DefaultInstrumentEarthingElectrode = f.SearchLookUpEditElectrode.EditValue
                    ' UpdateEngineer rewrites every column, so all unchanged fields are passed
                    ' back from the row. The argument order must match the adapter's parameter
                    ' order, with ID last as the row key.
                    EngineersTA.UpdateEngineer(engineer.CompanyID, engineer.FullName, engineer.Title, engineer.Qualification, engineer.Address1, engineer.Address2, engineer.Address3, engineer.City, engineer.PostCode, engineer.Email, engineer.Tel, engineer.Mobile, engineer.RegistrationNo, engineer.SignatureFile, engineer.IsDesigner, engineer.IsConstructor, engineer.IsTestEngineer, engineer.IsQualifiedSupervisors, engineer.DefaultInstrumentZs, engineer.DefaultInstrumentRCD, engineer.DefaultInstrumentMultiFunction, engineer.DefaultInstrumentInsulationResistance, engineer.DefaultInstrumentContinuity, engineer.DefaultInstrumentEarthingElectrode, engineer.ID)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only certificates in Quote status may be deleted, and only after an OK on the confirmation.
    ''' Every other status gets an error message.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If Me.GridView1.FocusedRowHandle >= 0 Then
            Dim c As CertificateBase = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
            If c.Status = CertificateBase.CertificateStatus.Quote Then
                If MessageBox.Show("Please confirm the deletion. This action cannot be undone", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                    Functions._GlobalData.ProjectsData.Item(_main).Certificates.Remove(c)
                    ' The grid is bound to a new list built from an array copy, so it shows the
                    ' list as it is now and must be rebound after each change.
                    Me.GridControl1.DataSource = New BindingList(Of CertificateBase)(Functions._GlobalData.ProjectsData.Item(_main).Certificates.ToArray)
                End If
            Else
                MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub LoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        ' Goes through the toolbar button, so the menu and the toolbar share one focus check and
        ' one load path.
        ToolStripButtonLoad.PerformClick()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' With no focused data row, the menu does not open at all, so no item can act on a missing
        ' certificate.
        If Me.GridView1.FocusedRowHandle < 0 Then
            e.Cancel = True
        Else
            Dim c As CertificateBase = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
            Me.SubmitTestResultsToolStripMenuItem.Visible = TypeOf c Is ElectricalInstallationCertificate Or TypeOf (c) Is ElectricalInstallationConditionReport Or TypeOf (c) Is MinorWorksCertificate
            Me.ConvertToEICToolStripMenuItem.Visible = TypeOf c Is ElectricalInstallationCertificate Or TypeOf (c) Is ElectricalInstallationConditionReport
            Me.ConvertToLatestRegToolStripMenuItem.Visible = HasLaterEdition(c)
            ' The caption is rebuilt on every opening. An EIC shows "Convert to EICR" and an EICR
            ' shows "Convert to EIC". A fire detection certificate on BS5839_1_2017 whose
            ' CertificateType does not contain "Dwelling" shows "Convert to BS5839-1:2025" and is
            ' made visible. The click handler itself converts any fire detection certificate, so
            ' these conditions gate only the menu.
            ConvertToEICToolStripMenuItem.Text = "Convert to "
            If TypeOf c Is ElectricalInstallationCertificate Then
                ConvertToEICToolStripMenuItem.Text &= "EICR"
            ElseIf TypeOf c Is ElectricalInstallationConditionReport Then
                ConvertToEICToolStripMenuItem.Text &= "EIC"
            Else
                If Not c Is Nothing AndAlso c.Type = CertificateBase.EnumCertificateType.FireDetection Then
                    If c.FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2017 Then
                        If Not c.CertificateType.Contains("Dwelling") Then
                            ConvertToEICToolStripMenuItem.Visible = True
                            ConvertToEICToolStripMenuItem.Text &= "BS5839-1:2025"
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        ' The copy goes into the list returned by Functions._ProjectData(False), which the grid is
        ' then rebound to.
        If Me.GridView1.FocusedRowHandle >= 0 Then
            ' Yes: new number, No: keep the same number.
            Dim res As DialogResult = MessageBox.Show(Me, "Would you like to copy the certificate with a new reference number, or keep the same one?" & vbCrLf & vbCrLf & "Yes: New number" & vbCrLf & "No: Keep the same number", "Copy options", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            ' Closing the dialog or Cancel leaves the list unchanged.
            If res <> DialogResult.Cancel Then
                ' Works on a clone, so the original row in the list is not changed by the steps
                ' below.
                Dim cr As CertificateBase = CType(Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle), CertificateBase).Clone
                cr.UnlockDBTests()
                cr.CertificateNumber = cr.CertificateNumber
                ' If a new number cannot be generated, the error is swallowed and the copy keeps
                ' the cloned number.
                Try
                    If res = DialogResult.Yes Then cr.CertificateNumber = CreateCertificate.getCertNumber(cr.Type, True)
                Catch ex As Exception
                End Try
                Functions._ProjectData(False).Certificates.Add(cr)
                Me.GridControl1.DataSource = New BindingList(Of CertificateBase)(Functions._ProjectData(False).Certificates.ToArray)
                ' Flags the project for saving through the late-bound owner.
                _main.is_save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the menu item and the toolbar button. For the focused certificate it builds a
    ''' converted copy: EIC to EICR, EICR to EIC, or a fire detection clone moved to the 2025
    ''' standard. Other types leave cr Nothing, and nothing is added.
    ''' </summary>
    Private Sub ConvertToEICToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertToEICToolStripMenuItem.Click, ToolStripButtonConvert.Click
        If Me.GridView1.FocusedRowHandle >= 0 Then
            ' certtype starts at the enum's default value and is always reassigned in any branch
            ' that produces a certificate.
            Dim certtype As CertificateBase.EnumCertificateType = Nothing
            Dim c As CertificateBase = CType(Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle), CertificateBase)
            Dim cr As CertificateBase = Nothing
            If TypeOf (c) Is ElectricalInstallationCertificate Then
                certtype = CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport
                cr = CType(c, ElectricalInstallationCertificate).ConvertToEICR
            ElseIf TypeOf (c) Is ElectricalInstallationConditionReport Then
                certtype = CertificateBase.EnumCertificateType.ElectricalInstallation
                cr = CType(c, ElectricalInstallationConditionReport).ConvertToEIC
            ElseIf Not c Is Nothing AndAlso c.Type = CertificateBase.EnumCertificateType.FireDetection Then
                certtype = CertificateBase.EnumCertificateType.FireDetection
                cr = c.Clone
                cr.FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025
            End If

            If Not cr Is Nothing Then
                cr.UnlockDBTests()
                ' The number is cleared first, so if generation fails the new certificate never
                ' carries the source certificate's number.
                cr.CertificateNumber = ""
                Try
                    cr.CertificateNumber = CreateCertificate.getCertNumber(certtype, True)
                Catch ex As Exception
                End Try
                ' The converted certificate is added alongside the original rather than replacing
                ' it. The grid is then rebound and a save is flagged.
                Functions._ProjectData(False).Certificates.Add(cr)
                Me.GridControl1.DataSource = New BindingList(Of CertificateBase)(Functions._ProjectData(False).Certificates.ToArray)

                _main.is_save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reports whether the certificate is not yet on the newest edition the code knows for its
    ''' type. For example, an EIC whose Category is ElectricalInstallationCertificateAmd2023 returns
    ''' False, so the latest-regulations item stays hidden. Any type not listed returns False.
    ''' </summary>
    Private Shared Function HasLaterEdition(c As CertificateBase) As Boolean
        If TypeOf c Is ElectricalInstallationCertificate Then
            Return Not (c.Category = CertificateBase.EnumCertificateCategory.ElectricalInstallationCertificateAmd2023 OrElse c.Category = CertificateBase.EnumCertificateCategory.ElectricalInstallationCertificate2023)
        ElseIf TypeOf c Is ElectricalInstallationConditionReport Then
            Return Not (c.Category = CertificateBase.EnumCertificateCategory.ElectricalInstallationConditionReportAmd2023 OrElse c.Category = CertificateBase.EnumCertificateCategory.ElectricalInstallationConditionReport2023)
        ElseIf TypeOf c Is MinorWorksCertificate Then
            Return Not (c.Category = CertificateBase.EnumCertificateCategory.MinorWorksCertificate2023)
        ElseIf TypeOf c Is EmergencyLighting1_Small OrElse TypeOf c Is EmergencyLighting3_Inspection OrElse TypeOf c Is EmergencyLighting4_Large Then
            Return Not c.IsEmergencyLighting2025
        End If
        Return False
    End Function

End Class
