' A WinForms page that shows and edits one emergency lighting inspection certificate. init stores
' the certificate once and calls LoadData, which fills the child controls and editors from it.
' FillCertificate does the reverse: it saves the child controls and copies the editor values back
' into a given certificate. The toolbar handlers change the deviation list through the deviations
' child control, and they need init or LoadData to have set _cert first. The engineer button fills
' the acceptance name, position and signature fields.
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid.Views.Base

Public Class EmergencyLightingControl_3_Inspection_Page1
    ''' <summary>
    ''' Stops init from running twice, so a second call neither reloads data nor replaces the stored
    ''' references.
    ''' </summary>
    Dim _isInit As Boolean = False
    Dim _cert As EmergencyLighting3_Inspection
    Dim _ukctrl As EmergencyLighting_3_Inspection_TabPage

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Drops both references and closes the contractor, installation and deviations child controls.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        ElectricalContractorDetailsGeneral1.Close()
        InstallationInfoGeneral1.Close()
        EmergencyLightingControl_3_Deviations1.Close()

    End Sub


    ''' <summary>
    ''' Only the first call does anything, and later calls are ignored even with another
    ''' certificate; call LoadData directly to switch. cert goes to a parameter typed
    ''' EmergencyLighting3_Inspection, so any other CertificateBase type fails that conversion at
    ''' runtime.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_3_Inspection_TabPage)
        If Not _isInit Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(_cert)
            InstallationInfoGeneral1.HideInstallationIs()
            _isInit = True
        End If
    End Sub
    ''' <summary>
    ''' Also replaces _cert, so the template and engineer handlers afterwards work on this
    ''' certificate.
    ''' </summary>
    Public Sub LoadData(ByVal c As EmergencyLighting3_Inspection)
        _cert = c
        ClientInfoGeneral1.Init(c)
        InstallationInfoGeneral1.Init(c)
        ElectricalContractorDetailsGeneral1.Init(c)
        EmergencyLightingControl_3_Deviations1.init(c)
        CheckEdit_EmergencyEscapeLighting.Checked = c.EmergencyEscapeLighting
        CheckEdit_EmergencySafetyLighting.Checked = c.EmergencySafetyLighting
        CheckEdit_OpenAreaLighting.Checked = c.OpenAreaLighting
        CheckEdit_StandbyLighting.Checked = c.StandbyLighting
        CheckEdit_PartialStandbyLighting.Checked = c.PartialStandbyLighting
        CheckEdit_HighRiskLighting.Checked = c.HighRiskLighting
        CheckEdit_SelfContainedLuminaire.Checked = c.SelfContainedLuminaire
        CheckEdit_CentralBatterySystem.Checked = c.CentralBatterySystem
        CheckEdit_CombinedEmergencyLuminaire.Checked = c.CombinedEmergencyLuminaire
        CheckEdit_StandbyGeneratorSystem.Checked = c.StandbyGeneratorSystem
        MemoEdit_RelatedDocuments.Text = c.RelatedDocs
        I_NextInspection.Text = c.NextInspection
        Designer_1.Text = c.Accept_name
        Position_1.Text = c.Accept_possition
        Design_1_Sign_Use.Checked = c.Accept1_Sign_use
        Designer_1.Tag = c.Accept_Sign_File
        ' The same value goes back in FillCertificate as a short date string, so any time part is
        ' lost on a round trip.
        Designer_1_Date.DateTime = c.Accept_Date
    End Sub
    ''' <summary>
    ''' Writes into the certificate passed in, not necessarily _cert.
    ''' </summary>
    Public Sub FillCertificate(ByVal c As EmergencyLighting3_Inspection)
        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()
        ' Commits a cell that is still being edited, so a value typed into the grid is not lost
        ' when the certificate is saved.
        EmergencyLightingControl_3_Deviations1.GridView1.CloseEditor()

        c.EmergencyEscapeLighting = CheckEdit_EmergencyEscapeLighting.Checked
        c.EmergencySafetyLighting = CheckEdit_EmergencySafetyLighting.Checked
        c.OpenAreaLighting = CheckEdit_OpenAreaLighting.Checked
        c.StandbyLighting = CheckEdit_StandbyLighting.Checked
        c.PartialStandbyLighting = CheckEdit_PartialStandbyLighting.Checked
        c.HighRiskLighting = CheckEdit_HighRiskLighting.Checked
        c.SelfContainedLuminaire = CheckEdit_SelfContainedLuminaire.Checked
        c.CentralBatterySystem = CheckEdit_CentralBatterySystem.Checked
        c.CombinedEmergencyLuminaire = CheckEdit_CombinedEmergencyLuminaire.Checked
        c.StandbyGeneratorSystem = CheckEdit_StandbyGeneratorSystem.Checked
        c.RelatedDocs = MemoEdit_RelatedDocuments.Text
        c.NextInspection = I_NextInspection.Text
        c.Accept_name = Designer_1.Text
        c.Accept_possition = Position_1.Text
        c.Accept1_Sign_use = Design_1_Sign_Use.Checked
        ' The Tag holds the signature path, set either by LoadData or by the engineer picker.
        c.Accept_Sign_File = Designer_1.Tag
        c.Accept_Date = Designer_1_Date.DateTime.ToShortDateString
    End Sub
    Private Sub ToolStripButton_Add_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Add.Click
        EmergencyLightingControl_3_Deviations1.Add()
    End Sub

    ''' <summary>
    ''' On OK with Update set, the focused template's declaration, clause and details overwrite the
    ''' focused deviation, and nothing happens if either grid has no focused row. Otherwise each
    ''' selected template row is cloned for _cert and appended. For example, with 3 existing
    ''' deviations and 2 selected templates the list grows to 5 and focus ends on handle 4.
    ''' </summary>
    Private Sub ToolStripButton_AddTemplate_Click(sender As Object, e As EventArgs) Handles ToolStripButton_AddTemplate.Click
        ' Commits any pending grid edit before the dialog opens.
        EmergencyLightingControl_3_Deviations1.GridView1.CloseEditor()
        Dim f As New DeviationTemplates
        f._certficate = _cert
        If f.ShowDialog(Me) = DialogResult.OK Then
            If f.Update Then
                Dim row As EmergencyLightingDeviation = EmergencyLightingControl_3_Deviations1.GridView1.GetFocusedRow
                If row IsNot Nothing Then
                    Dim templ As EmergencyLightingDeviation = f.GridView1.GetFocusedRow
                    If templ IsNot Nothing Then
                        row.Declaration = templ.Declaration
                        row.ClauseNo = templ.ClauseNo
                        row.Details = templ.Details
                        EmergencyLightingControl_3_Deviations1.GridView1.RefreshData()
                    End If
                End If
            Else
                Dim selection = f.GridView1.GetSelectedRows
                For Each sel In selection
                    Dim row = f.GridView1.GetRow(sel)
                    Dim clone = row.Clone(_cert)
                    _cert.EmergencyLightingDeviations.Add(clone)
                    ' Reloads the grid for each added clone, so the focus handle set next matches
                    ' the new last index.
                    EmergencyLightingControl_3_Deviations1.reload()
                    EmergencyLightingControl_3_Deviations1.GridView1.FocusedRowHandle = _cert.EmergencyLightingDeviations.Count - 1
                Next
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        f.Dispose()
    End Sub

    Private Sub ToolStripButton_Remove_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Remove.Click
        EmergencyLightingControl_3_Deviations1.GridView1.CloseEditor()

        ' Only Cancel aborts; closing the box with its close button also returns Cancel.
        If MessageBox.Show("Continue remove selected?", _
                               "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then
            EmergencyLightingControl_3_Deviations1.Remove()
        End If
    End Sub

    Private Sub ToolStripButton_RemoveAll_Click(sender As Object, e As EventArgs) Handles ToolStripButton_RemoveAll.Click
        EmergencyLightingControl_3_Deviations1.GridView1.CloseEditor()

        If MessageBox.Show("Continue Remove all?", _
                               "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then
            ' Empties the certificate list directly, then reloads so the grid stops showing the
            ' removed rows.
            EmergencyLightingControl_3_Deviations1._certficate.EmergencyLightingDeviations.Clear()
            EmergencyLightingControl_3_Deviations1.reload()
        End If
    End Sub

    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Dim f As New EngineersList
        f.ActSelection = True
        If f.ShowDialog() = DialogResult.OK Then
            If f.GetSelection IsNot Nothing Then
                Designer_1.Text = f.GetSelectionFullName()
                Position_1.Text = f.GetSelection.Qualification
                ' The name and qualification have already been filled even if no engineer record
                ' comes back here.
                If f.SelectionEngineer() IsNot Nothing Then
                    ' The Tag gets the path even when the file is missing. "Use" is only ticked
                    ' when the file exists and is cleared otherwise.
                    Designer_1.Tag = f.SelectionEngineer()._row.SignatureFile
                    ' Any exception while reading the path is swallowed and leaves the Use box
                    ' unchanged.
                    Try
                        If IO.File.Exists(f.SelectionEngineer()._row.SignatureFile) Then
                            Design_1_Sign_Use.Checked = True
                        Else
                            Design_1_Sign_Use.Checked = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
        f.Dispose()
    End Sub
End Class
