' Shows a dialog that edits one page's formatted text in a print-layout rich editor and gives the
' result back as RTF through Rtf. The constructor builds the button strip, loads any initial RTF
' and picks English or Greek captions from lang. The load button converts a chosen file to RTF
' through ReportCustomPagesForm.DocumentToRtf and replaces the editor's content only after the
' user confirms.
Imports System.IO
Imports DevExpress.XtraRichEdit
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Friend Class RichTextPageForm

    Public ReadOnly Property Rtf As String
        Get
            Return _rich.RtfText
        End Get
    End Property

    Public Sub New(title As String, rtf As String)
        Me.Text = title
        Me.Icon = _MainForm.Icon
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(1000, 760)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False

        Dim en As Boolean = lang = "_en"

        Dim btnPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        Dim okBtn As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(90, 28), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Dim cancelBtn As New Button With {.Text = If(en, "Cancel", "Άκυρο"), .DialogResult = DialogResult.Cancel, .Size = New Size(90, 28), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnPanel.Controls.Add(okBtn)
        btnPanel.Controls.Add(cancelBtn)
        ' Anchored bottom-right, the buttons stay in the corner as the panel resizes; Cancel's
        ' left is panel width minus 100, and OK sits 8 pixels left of it.
        cancelBtn.Location = New Point(btnPanel.Width - cancelBtn.Width - 10, 8)
        okBtn.Location = New Point(cancelBtn.Left - okBtn.Width - 8, 8)
        Me.CancelButton = cancelBtn

        Dim loadBtn As New Button With {.Text = If(en, "Load Word document...", "Φόρτωση εγγράφου Word..."), .AutoSize = True, .Location = New Point(10, 8)}
        btnPanel.Controls.Add(loadBtn)
        AddHandler loadBtn.Click, AddressOf LoadDocument

        _rich.Dock = DockStyle.Fill
        _rich.ActiveViewType = RichEditViewType.PrintLayout
        Me.Controls.Add(_rich)
        ' The panel is added after the fill-docked editor so it docks first and the editor fills
        ' only the space left above it.
        Me.Controls.Add(btnPanel)
        _rich.CreateBars()

        ' A Nothing or empty value leaves the editor's default blank document.
        If Not String.IsNullOrEmpty(rtf) Then _rich.RtfText = rtf
    End Sub

    Private Sub LoadDocument(sender As Object, e As EventArgs)
        Dim en As Boolean = lang = "_en"
        Using ofd As New OpenFileDialog With {.Filter = "Word documents (*.docx;*.doc;*.rtf;*.odt;*.txt)|*.docx;*.doc;*.docm;*.dotx;*.dot;*.rtf;*.odt;*.txt"}
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Return

            ' The overwrite prompt appears only when the document is longer than one position, and
            ' its default answer is No.
            If _rich.Document.Length > 1 AndAlso MessageBox.Show(Me, If(en, $"Replace the page's text with ""{Path.GetFileName(ofd.FileName)}""?", $"Αντικατάσταση του κειμένου της σελίδας με το ""{Path.GetFileName(ofd.FileName)}"";"), "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return

            Me.Cursor = Cursors.WaitCursor
            Dim err As String = Nothing
            ' A Nothing result means the conversion failed, and err then holds the reason shown
            ' below.
            Dim rtf As String = ReportCustomPagesForm.DocumentToRtf(ofd.FileName, err)
            Me.Cursor = Cursors.Default

            If rtf Is Nothing Then
                MessageBox.Show(Me, $"{Path.GetFileName(ofd.FileName)}: {If(en, "the document could not be read", "το έγγραφο δεν διαβάστηκε")} ({err})", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            _rich.RtfText = rtf
        End Using
    End Sub

End Class
