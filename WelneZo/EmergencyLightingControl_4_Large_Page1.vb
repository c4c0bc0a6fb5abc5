' The page shows the first page of a large emergency lighting certificate and copies its values
' between the certificate and the child editors and form fields. init stores the certificate and
' the parent tab page once and calls LoadData, which pushes values into the controls;
' FillCertificate sends them back the other way. The toolbar handlers change the deviation list
' through the deviations grid and then call reload so the grid shows the change. The engineer
' picker fills the acceptance fields and can copy them to the parent's other pages, so init must
' have run first.
Imports System.IO
Imports DevExpress.XtraBars
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_4_Large_Page1
    ''' <summary>
    ''' Guards init so that only the first call binds; LoadData can still be called directly to
    ''' rebind to another certificate.
    ''' </summary>
    Private _isInit As Boolean = False
    ''' <summary>
    ''' The certificate being edited, set by init and LoadData; the template dialog and the template
    ''' clones use it as their owner.
    ''' </summary>
    Dim _cert As EmergencyLighting4_Large
    ''' <summary>
    ''' Parent tab page, used only by the engineer handler to reach the sibling pages; it is Nothing
    ''' until init and again after Close.
    ''' </summary>
    Dim _ukctrl As EmergencyLighting_4_Large_TabPage

    ''' <summary>
    ''' Drops both references and closes each child editor; _isInit stays True, so a later init call
    ''' will not load data again.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        ClientInfoGeneral1.Close()
        InstallationInfoGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()
        EmergencyLightingDeviations1.Close()
    End Sub

    ''' <summary>
    ''' The cert argument is stored in _cert and passed to LoadData, so it must in fact be an
    ''' EmergencyLighting4_Large.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_4_Large_TabPage)
        If _isInit = False Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(cert)
            _isInit = True
        End If
    End Sub

    ''' <summary>
    ''' Child editors are initialised with the certificate first, then the page's own fields are
    ''' filled; Designer_1.Tag carries the signature file path, which is never shown but is written
    ''' back by FillCertificate.
    ''' </summary>
    Public Sub LoadData(c As EmergencyLighting4_Large)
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
    ''' The child editors save without being passed a certificate, so they write to whatever
    ''' certificate they were given in Init; the deviations grid only needs its open cell editor
    ''' committed into the bound row.
    ''' </summary>
    Public Sub FillCertificate(c As EmergencyLighting4_Large)

        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()
        EmergencyLightingDeviations1.GridView1.CloseEditor()

        c.RelatedDocs = MemoEdit_RelatedDocuments.Text

        c.NextInspection = I_NextInspection.Text

        c.Accept_name = Designer_1.Text
        c.Accept_possition = Position_1.Text
        c.Accept1_Sign_use = Design_1_Sign_Use.Checked
        c.Accept_Sign_File = Designer_1.Tag
        ' The round trip through the short date string drops the time of day, so a picked value of
        ' 14:30 is stored as 00:00 of the same day.
        c.Accept_Date = CDate(Designer_1_Date.DateTime.ToShortDateString)

    End Sub

    ''' <summary>
    ''' The open cell editor is committed before the grid refreshes, so a value still being typed is
    ''' not lost.
    ''' </summary>
    Public Sub reload()
        EmergencyLightingDeviations1.GridView1.CloseEditor()
        EmergencyLightingDeviations1.reload()
    End Sub


    Private Sub ToolStripButton_Add_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Add.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()

        EmergencyLightingDeviations1.Add()

        reload()
    End Sub

    ''' <summary>
    ''' When the dialog returns OK, it either overwrites the focused deviation with the focused
    ''' template (f.Update True) or appends a copy of every selected template; Cancel changes
    ''' nothing.
    ''' </summary>
    Private Sub ToolStripButton_AddTemplate_Click(sender As Object, e As EventArgs) Handles ToolStripButton_AddTemplate.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()

        Using f As New DeviationTemplates
        f._certficate = _cert
        If f.ShowDialog(Me) = DialogResult.OK Then
            If f.Update Then
                ' Nothing is copied unless both the focused deviation and the focused template
                ' exist; only Declaration, ClauseNo and Details are overwritten.
                Dim r As EmergencyLightingDeviation = EmergencyLightingDeviations1.GridView1.GetFocusedRow()
                If r IsNot Nothing Then
                    Dim v As EmergencyLightingDeviation = f.GridView1.GetFocusedRow
                    If v IsNot Nothing Then
                        r.Declaration = v.Declaration
                        r.ClauseNo = v.ClauseNo
                        r.Details = v.Details
                    End If
                End If
            Else


                For Each n As Integer In f.GridView1.GetSelectedRows
                    Dim t = f.GridView1.GetRow(n)
                    ' Each template row is cloned with _cert as the owner before being added, so
                    ' the certificate gets its own copy rather than the template's row.
                    Dim v As EmergencyLightingDeviation = t.Clone(_cert)
                    _cert.EmergencyLightingDeviations.Add(v)
                Next
            End If

            reload()
        End If
        End Using
    End Sub

    Private Sub ToolStripButton_Remove_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Remove.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()

        ' Cancel leaves before anything is removed; OK goes on to remove the rows the deviations
        ' control treats as selected.
        If MessageBox.Show("Continue remove selected?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Exit Sub


        EmergencyLightingDeviations1.Remove()

        reload()
    End Sub

    Private Sub ToolStripButton_RemoveAll_Click(sender As Object, e As EventArgs) Handles ToolStripButton_RemoveAll.Click
        EmergencyLightingDeviations1.GridView1.CloseEditor()

        If MessageBox.Show("Continue Remove all?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The list is cleared through the deviations control's own certificate reference rather
        ' than through _cert.
        EmergencyLightingDeviations1._certficate.EmergencyLightingDeviations.Clear()
        reload()
    End Sub


    ''' <summary>
    ''' Fills the acceptance name, position, date and signature from the chosen engineer, then can
    ''' copy the same values to the other pages.
    ''' </summary>
    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Using f As New EngineersList
        f.ActSelection = True
        If f.ShowDialog = DialogResult.OK Then
            If f.GetSelection IsNot Nothing Then
                Designer_1.Text = f.GetSelectionFullName
                Position_1.Text = f.GetSelection.Qualification
                ' The acceptance date is reset to today whenever an engineer is chosen, whatever
                ' date was there before.
                Designer_1_Date.DateTime = Today

                If f.SelectionEngineer IsNot Nothing Then
                    ' The signature path is stored even when the file is missing; only the
                    ' use-signature box depends on whether the file exists.
                    Designer_1.Tag = f.SelectionEngineer._row.SignatureFile

                    Try
                        ' The signature is switched on only when the file exists, and off when it
                        ' is missing.
                        If IO.File.Exists(f.SelectionEngineer._row.SignatureFile) Then
                            Design_1_Sign_Use.Checked = True
                        Else
                            Design_1_Sign_Use.Checked = False
                        End If
                    Catch ex As Exception

                    End Try

                    ' On Yes, pages 2, 3 and 4 each get these values in both their designer fields
                    ' and their review fields, with both dates set to today; on No, only this page
                    ' is changed.
                    If MessageBox.Show("Set the selection to all declarations (Design, Installation, Verification) ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        '****Settting values***
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Designer_1.Text = Designer_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Position_1.Text = Position_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Designer_1.Tag = Designer_1.Tag
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Design_1_Sign_Use.Checked = Design_1_Sign_Use.Checked
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Designer_1_Date.DateTime = Today

                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Review_Name.Text = Designer_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Review_Position.Text = Position_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Review_Name.Tag = Designer_1.Tag
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Review_Sing_use.Checked = Design_1_Sign_Use.Checked
                        _ukctrl.EmergencyLightingControl_4_Large_Page21.Review_Date.DateTime = Today

                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Designer_1.Text = Designer_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Position_1.Text = Position_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Designer_1.Tag = Designer_1.Tag
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Design_1_Sign_Use.Checked = Design_1_Sign_Use.Checked
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Designer_1_Date.DateTime = Today

                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Review_Name.Text = Designer_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Review_Position.Text = Position_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Review_Name.Tag = Designer_1.Tag
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Review_Sing_use.Checked = Design_1_Sign_Use.Checked
                        _ukctrl.EmergencyLightingControl_4_Large_Page31.Review_Date.DateTime = Today

                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Designer_1.Text = Designer_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Position_1.Text = Position_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Designer_1.Tag = Designer_1.Tag
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Design_1_Sign_Use.Checked = Design_1_Sign_Use.Checked
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Designer_1_Date.DateTime = Today

                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Review_Name.Text = Designer_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Review_Position.Text = Position_1.Text
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Review_Name.Tag = Designer_1.Tag
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Review_Sing_use.Checked = Design_1_Sign_Use.Checked
                        _ukctrl.EmergencyLightingControl_4_Large_Page41.Review_Date.DateTime = Today
                    End If
                End If
            End If
        End If
        End Using
    End Sub
End Class
