' Shows and edits one small emergency lighting certificate on a page. init stores the certificate
' and tab page once and calls LoadData, which hands the certificate to the client, installation,
' contractor and deviation sub-controls and copies its related documents, next inspection and
' acceptance fields into the editors. FillCertificate goes the other way: the sub-controls save
' and the editor values are written back to the certificate. Toolbar handlers add, copy from
' templates, remove or clear deviation rows, and each first commits any open grid edit. The
' engineer button fills the acceptance name, position and signature fields from a chosen engineer.
Imports DevExpress.XtraGrid.Views.Base
Imports ElectricalOMCommon
Public Class EmergencyLightingControl_1_Small_Page1

    ''' <summary>
    ''' Guards init so it runs only once. Later init calls are ignored even with a different
    ''' certificate, and Close does not reset this flag.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As EmergencyLighting1_Small
    Private _ukctrl As EmergencyLighting_1_Small_TabPage
    ''' <summary>
    ''' Drops both references and closes the four sub-controls. After this, template copies and init
    ''' calls have no certificate to work on.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        ClientInfoGeneral1.Close()
        InstallationInfoGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()
        EmergencyLightingDeviations1.Close()
    End Sub
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub
    Public Sub init(ByVal cert As CertificateBase, ukctrl As EmergencyLighting_1_Small_TabPage)
        If Not _isInit Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(cert)
            _isInit = True
        End If
    End Sub

    ''' <summary>
    ''' Also reassigns _cert, so template rows are later cloned into whichever certificate was
    ''' loaded last.
    ''' </summary>
    Public Sub LoadData(ByVal c As EmergencyLighting1_Small)
        _cert = c
        ClientInfoGeneral1.Init(c)
        InstallationInfoGeneral1.Init(c)
        ElectricalContractorDetailsGeneral1.Init(c)

        EmergencyLightingDeviations1.init(c)

        MemoEdit_RelatedDocuments.Text = c.RelatedDocs

        I_NextInspection.Text = c.NextInspection

        Designer_1.Text = c.Accept_name
        Position_1.Text = c.Accept_possition
        Design_1_Sign_Use.Checked = c.Accept1_Sign_use
        Designer_1.Tag = c.Accept_Sign_File
        Designer_1_Date.DateTime = c.Accept_Date

    End Sub

    ''' <summary>
    ''' The three general sub-controls save without an argument, so they write to the certificate
    ''' given at their Init, not necessarily c.
    ''' </summary>
    Public Sub FillCertificate(ByVal c As EmergencyLighting1_Small)
        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()

        ' Commits any cell still being edited into its deviation row, so a half-typed value is not
        ' lost.
        EmergencyLightingDeviations1.GridView1.CloseEditor()

        c.RelatedDocs = MemoEdit_RelatedDocuments.Text

        c.NextInspection = I_NextInspection.Text

        c.Accept_name = Designer_1.Text
        c.Accept_possition = Position_1.Text
        c.Accept1_Sign_use = Design_1_Sign_Use.Checked
        c.Accept_Sign_File = Designer_1.Tag
        ' Stored as short date text in the current culture's format, so reading it back depends on
        ' that culture.
        c.Accept_Date = Designer_1_Date.DateTime.ToShortDateString
    End Sub



    Private Sub ToolStripButton_Add_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Add.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()
        EmergencyLightingDeviations1.Add()
    End Sub

    ''' <summary>
    ''' The template dialog has two modes. If frm.Update, the focused deviation's Declaration,
    ''' ClauseNo and Details are overwritten from the focused template row. Otherwise every selected
    ''' template row is cloned into the certificate.
    ''' </summary>
    Private Sub ToolStripButton_AddTemplate_Click(sender As Object, e As EventArgs) Handles ToolStripButton_AddTemplate.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()
        Using frm As New DeviationTemplates
        frm._certficate = _cert

        If frm.ShowDialog(Me) = DialogResult.OK Then
            If frm.Update Then
                Dim deviat As EmergencyLightingDeviation = EmergencyLightingDeviations1.GridView1.GetFocusedRow
                ' Exit Sub inside Using still disposes the dialog.
                If deviat Is Nothing Then Exit Sub
                Dim seldev As EmergencyLightingDeviation = frm.GridView1.GetFocusedRow
                If seldev Is Nothing Then Exit Sub
                deviat.Declaration = seldev.Declaration
                deviat.ClauseNo = seldev.ClauseNo
                deviat.Details = seldev.Details
                EmergencyLightingDeviations1.GridView1.RefreshData()
            Else
                Dim selrows() = frm.GridView1.GetSelectedRows
                For Each selrow In selrows
                    Dim row = frm.GridView1.GetRow(selrow)
                    Dim d As EmergencyLightingDeviation = row.Clone(_cert)
                    _cert.EmergencyLightingDeviations.Add(d)
                    ' Reload and refocus run once per copied row. With 3 existing rows and 2
                    ' copied, focus ends on handle 4, the last row.
                    EmergencyLightingDeviations1.reload()
                    EmergencyLightingDeviations1.GridView1.FocusedRowHandle = EmergencyLightingDeviations1._certficate.EmergencyLightingDeviations.Count - 1
                Next
            End If
        End If
        End Using
    End Sub

    Private Sub ToolStripButton_Remove_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Remove.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()
        ' Only OK continues; Cancel leaves the rows untouched.
        If MessageBox.Show("Continue remove selected?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        EmergencyLightingDeviations1.Remove()
    End Sub

    Private Sub ToolStripButton_RemoveAll_Click(sender As Object, e As EventArgs) Handles ToolStripButton_RemoveAll.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()
        If MessageBox.Show("Continue Remove all?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Clears the list held by the deviation control directly, then reload makes the grid show
        ' the empty list.
        EmergencyLightingDeviations1._certficate.EmergencyLightingDeviations.Clear()
        EmergencyLightingDeviations1.reload()
    End Sub

    Private Sub ToolStripButton_Excel_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToolStripButton_Print_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Using frm As New EngineersList
        frm.ActSelection = True
        If frm.ShowDialog() = DialogResult.OK Then
            If frm.GetSelection IsNot Nothing Then
                Designer_1.Text = frm.GetSelectionFullName
                ' The position field is filled from the engineer's qualification.
                Position_1.Text = frm.GetSelection.Qualification
                If frm.SelectionEngineer() IsNot Nothing Then
                    ' The path is stored even when the file is missing. Use is ticked only when
                    ' the file exists, and cleared otherwise.
                    Designer_1.Tag = frm.SelectionEngineer()._row.SignatureFile
                    ' Any exception here is swallowed, and the checkbox keeps its previous state
                    ' while the Tag already holds the new path.
                    Try
                        If System.IO.File.Exists(frm.SelectionEngineer()._row.SignatureFile) Then
                            Design_1_Sign_Use.Checked = True
                        Else
                            Design_1_Sign_Use.Checked = False
                        End If
                    Catch ex As Exception

                    End Try

                End If

            End If

        End If
        End Using
    End Sub
End Class
