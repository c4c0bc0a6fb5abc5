' Shows a PDF file in a viewer form and lets the operator export or print it, with export and
' print gated by _allowprint. The caller sets reportFile and _allowprint before showing the form.
' On Load the form opens the file, or closes itself when the path is Nothing or the file is
' missing. DisableAutoSave is set while the form is loaded and cleared when it closes. Before
' calling the viewer's Print, printing asks PrinterCheck.DefaultPrinterProblem for a readable
' reason it would fail.
Imports System.IO
Imports DevExpress.XtraPdfViewer
Imports DevExpress.Pdf
Imports System.Drawing.Printing
Imports DevExpress.XtraBars

Public Class ReportViewerPdf

    ''' <summary>
    ''' Sets the print scale when the viewer's page setup dialog opens: actual size when True, fit
    ''' to page otherwise.
    ''' </summary>
    Public _actualSize As Boolean = False
    ''' <summary>
    ''' When False, export and print are refused, page printing is cancelled, context menu items are
    ''' hidden, and Ctrl+S and Ctrl+P are swallowed.
    ''' </summary>
    Public _allowprint As Boolean
    Public _PaperSize As String = Nothing
    ''' <summary>
    ''' Path of the PDF that is shown, copied on export and printed.
    ''' </summary>
    Public reportFile As String
    Sub SetLang()
        ' Only the English captions are set here; for any other language the designer captions
        ' stay.
        If lang = "_en" Then
            ToolStripButtonExportPDF.Text = "Export to Pdf"
            ToolStripButtonPrint.Text = "Print"
        End If
    End Sub

    Private Sub ToolStripButtonPrintReport_Click(sender As Object, e As EventArgs)
        If _allowprint = False Then
            If lang = "_en" Then
                MessageBox.Show("Printing is not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Η εκτύπωση δεν επιτρέπεται", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        ' Hands the file to the shell's Print verb for its file type and blocks until that process
        ' exits.
        Dim printProcess As New System.Diagnostics.Process()
        printProcess.StartInfo.FileName = reportFile
        printProcess.StartInfo.Verb = "Print"
        printProcess.Start()
        printProcess.WaitForExit()
    End Sub

    Private Sub ToolStripButtonExportPDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonExportPDF.Click
        If _allowprint = False Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            If Not File.Exists(reportFile) Then
                If lang = "_en" Then
                    MessageBox.Show("Report not found.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Η αναφορά δεν βρέθηκε", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            Dim SaveAsFileDialog As New SaveFileDialog()
            SaveAsFileDialog.FileName = "Report Export.pdf"
            SaveAsFileDialog.Filter = "PDF File (*.pdf)|*.pdf"
            If SaveAsFileDialog.ShowDialog(Me) = DialogResult.OK Then
                ' Overwrite is True, so a file already at the chosen path is replaced; copy
                ' failures reach the catch below.
                File.Copy(reportFile, SaveAsFileDialog.FileName, True)
                If lang = "_en" Then
                    MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Η εξαγωγή ολοκληρώθηκε!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ReportViewerPdf_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DisableAutoSave = False
    End Sub

    Private Sub ReportViewerPdf_Load(sender As Object, e As EventArgs) Handles Me.Load
        DisableAutoSave = True
        SetLang()
        If _allowprint OrElse (Not _allowprint) Then
            If reportFile IsNot Nothing Then
                If File.Exists(reportFile) Then
                    ' The Print button is enabled only after the document has loaded.
                    PdfViewer1.LoadDocument(reportFile)
                    ToolStripButtonPrint.Enabled = True
                Else
                    Close()
                End If
            Else
                Close()
            End If
        End If
    End Sub

    Private Sub ToolStripButtonPrint_Click_1(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        If _allowprint = False Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Checked first so that a missing printer or an unreadable default printer gets a specific
        ' message; only other failures reach the generic one below.
        Dim problem As String = PrinterCheck.DefaultPrinterProblem()
        If problem IsNot Nothing Then
            MessageBox.Show(Me, problem, "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            PdfViewer1.Print()
        Catch ex As Exception
            MessageBox.Show("Error printing", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PdfViewer1_PageSetupDialogShowing(sender As Object, e As PdfPageSetupDialogShowingEventArgs) Handles PdfViewer1.PageSetupDialogShowing
        If _actualSize = True Then
            e.PrinterSettings.ScaleMode = PdfPrintScaleMode.ActualSize
        Else
            e.PrinterSettings.ScaleMode = PdfPrintScaleMode.Fit
        End If
    End Sub

    Private Sub PdfViewer1_PopupMenuShowing(sender As Object, e As PdfPopupMenuShowingEventArgs) Handles PdfViewer1.PopupMenuShowing
        For Each link As BarItemLink In e.ItemLinks
            ' Items whose caption contains properties, in any letter case, are hidden whatever the
            ' flag; all others are shown only when printing is allowed.
            If link.Caption.ToString.ToLower.Contains("properties") Then
                link.Visible = False
            Else
                link.Visible = _allowprint
            End If
        Next
    End Sub

    Private Sub PdfViewer1_PrintPage(sender As Object, e As PdfPrintPageEventArgs) Handles PdfViewer1.PrintPage
        ' Cancelling here stops pages from printing even when printing is started from the
        ' viewer's own commands rather than the toolbar.
        e.Cancel = Not _allowprint
        If e.Cancel Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub PdfViewer1_KeyDown(sender As Object, e As KeyEventArgs) Handles PdfViewer1.KeyDown
        If Not _allowprint Then
            ' Βασικές προσβάσεις στον Reader να μην γίνονται αποδεκτές με πληκτρολόγιο:
            If e.Control AndAlso e.KeyCode = Keys.S Then e.Handled = True   ' Ctrl+S
            If e.Control AndAlso e.KeyCode = Keys.P Then e.Handled = True   ' Ctrl+P
        End If
    End Sub
End Class
