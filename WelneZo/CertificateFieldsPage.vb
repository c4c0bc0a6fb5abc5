' Builds a two-column form of labelled text editors from a table of field names and captions. It
' copies text between those editors and same-named properties of a certificate object by
' reflection. Init must run before Save, since Save writes into the object Init stored. Close
' drops that reference, so any later Save does nothing.
Imports DevExpress.XtraEditors

''' <summary>
''' A page of text fields, each one a String property of the certificate: Init shows them, Save
''' writes them back.
''' </summary>
Public Class CertificateFieldsPage
    Inherits UserControl

    Protected _cert As Object
    Protected ReadOnly _edits As New Dictionary(Of String, TextEdit)
    Private ReadOnly _table As TableLayoutPanel

    ''' <summary>
    ''' Each row of fields is {property name, label}. Row 0 holds the caption spanning both columns,
    ''' so field i sits in table row i + 1. A repeated name replaces the earlier editor in _edits,
    ''' but both editors stay on the page.
    ''' </summary>
    Protected Sub New(caption As String, fields As String(,))
        _table = New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Fill, .AutoScroll = True}
        _table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 180))
        _table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        _table.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Font = New Font(Font, FontStyle.Bold)}, 0, 0)
        _table.SetColumnSpan(_table.GetControlFromPosition(0, 0), 2)
        For i As Integer = 0 To fields.GetLength(0) - 1
            Dim edit As New TextEdit With {.Name = fields(i, 0), .Dock = DockStyle.Fill}
            _edits(fields(i, 0)) = edit
            _table.Controls.Add(New Label With {.Text = fields(i, 1), .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, i + 1)
            _table.Controls.Add(edit, 1, i + 1)
        Next
        Controls.Add(_table)
    End Sub

    Public Sub Init(cert As Object)
        _cert = cert
        If cert Is Nothing Then Exit Sub
        For Each kv In _edits
            ' Every field name must be a public property of the certificate, or GetProperty
            ' returns Nothing and this call fails; a Nothing value shows as an empty box.
            Dim v = cert.GetType().GetProperty(kv.Key).GetValue(cert, Nothing)
            kv.Value.Text = If(v Is Nothing, "", CStr(v))
        Next
    End Sub

    Public Sub Save()
        If _cert Is Nothing Then Exit Sub
        For Each kv In _edits
            ' Every editor's text is written back, unchanged ones too, so each named property must
            ' be a writable String.
            _cert.GetType().GetProperty(kv.Key).SetValue(_cert, kv.Value.Text, Nothing)
        Next
    End Sub

    Public Sub Close()
        _cert = Nothing
    End Sub
End Class
