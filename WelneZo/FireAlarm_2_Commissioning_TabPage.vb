' Shows one fire alarm commissioning certificate on a tab page through a single embedded control,
' and turns it into a PDF. Init must run first: it stores the form, the certificate and the main
' object, and passes the certificate to the control. print then fills the control, builds the
' report with a watermark when one is needed, and exports it. It merges the export with a front
' cover and any supporting PDFs, encrypts the result and can show it. Close clears the pages,
' drops the references and closes the control.
Imports ElectricalOMCommon

Public Class FireAlarm_2_Commissioning_TabPage
    Friend c As FireAlarm2_Commissioning
    ''' <summary>
    ''' Declared without a type, so a member access such as _main.Reportview1 in print is resolved
    ''' late, at run time.
    ''' </summary>
    Friend _main
    Friend _parent As CertificateForm

    Public Sub Close()
        Me.TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        Me.FireAlarmControl_21.Close()
    End Sub
    Public Sub Init(p As CertificateForm, _c As FireAlarm2_Commissioning, _m As Object)
        _main = _m
        _parent = p
        c = _c
        Me.FireAlarmControl_21.init(_c, Me)
    End Sub

    Public Sub FillAll()
        Me.FireAlarmControl_21.FillCertificate(c)
    End Sub
    ''' <summary>
    ''' Returns the path of the encrypted PDF. If no certificate is loaded, it shows an error and
    ''' returns an empty string. A silent print still builds the file but skips the viewer.
    ''' </summary>
    Public Function print(silentPrint As Boolean) As String
        If c Is Nothing Then
            MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End If
        Dim standard As New FireAlarm2_Commissioning_Report
        If Not c.Status = CertificateBase.CertificateStatus.Completed _
            Or stateVars("Power") = "FREE" Or stateVars("Power") = "EDUCATION" Then
            standard.Watermark.Text = _parent.ButtonStatus.Text
            If stateVars("Power") = "FREE" Then
                standard.Watermark.Text = "Free (non-commercial use)"
            ElseIf stateVars("Power") = "EDUCATION" Then
                standard.Watermark.Text = "Education (non-commercial use)"
            End If
            standard.Watermark.ForeColor = System.Drawing.Color.Red
            standard.Watermark.TextTransparency = 100
            standard.Watermark.ShowBehind = False

            standard.DrawWatermark = True
            standard.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If

        CertificateForm.FixFireAlarmStandardReport(c, standard)

        ' The control's FillCertificate runs on c before c becomes the data source, so the report
        ' sees c as it stands after that call.
        FillAll()

        Dim connections4 As New List(Of FireAlarm2_Commissioning)
        connections4.Add(c)
        standard.DataSource = connections4.ToArray

        standard.Parameters("Color").Value = c.Color.ToArgb
        standard.CreateDocument()

        _parent.AddLimitationsNodesAndAttachmentsToReport(standard)

        standard.PrintingSystem.ContinuousPageNumbering = True

        Me.Cursor = Cursors.WaitCursor

        ' A fresh GUID-based name keeps each export from overwriting an earlier one in the
        ' reporting directory.
        Dim reportFileStandard As String = Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf"
        standard.ExportToPdf(reportFileStandard, Nothing)

        Dim f As New ReportViewerPdf
        f._allowprint = _main.Reportview1.allowprint
        Dim mergelist As List(Of String) = New List(Of String)

        Dim front As String = _parent.getFrontCoverPdf()
        If Not front Is Nothing Then
            mergelist.Add(front)
        End If
        mergelist.Add(reportFileStandard)
        If c.SupportPDFs.Count > 0 Then
            For Each sp As SupportPDF In c.SupportPDFs
                If sp.Print AndAlso IO.File.Exists(sp.File) Then mergelist.Add(sp.File)
            Next
        End If

        ' The standard export is always in the list, so the count is at least one. It is one only
        ' when there is no front cover and no supporting PDF is both marked to print and present
        ' on disk.
        If mergelist.Count <= 1 Then
            'print the standard report
            f.reportFile = pdfFunctions.EncryptPDF(reportFileStandard, f._allowprint, True)
        Else
            'merge
            Dim mergedfile As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString + getGUID(False) + ".pdf", mergelist, f._allowprint, False)
            f.reportFile = pdfFunctions.EncryptPDF(mergedfile, f._allowprint, True)
        End If
        Me.Cursor = Cursors.Default

        If Not silentPrint Then
            f.ShowDialog(Me)
        End If
        f.Dispose()
        Return f.reportFile
    End Function

End Class
