''' <summary>
''' Asks the user for one line of text in a small fixed-size modal dialog and returns what they
''' typed. Ask is the only way in: it builds the form through the private constructor, which lays
''' out a prompt label, a text box prefilled with the given value, and OK and Cancel buttons.
''' </summary>
Friend Class NameForm
    Inherits System.Windows.Forms.Form
    Private ReadOnly _box As New System.Windows.Forms.TextBox()

    Public Shared Function Ask(owner As IWin32Window, title As String, prompt As String, value As String) As String
        Using f As New NameForm(title, prompt, value)
            ' The text is read before End Using disposes the form; any other result, including
            ' closing the window, returns Nothing, so callers can tell a cancel from an empty
            ' entry.
            If f.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then Return f._box.Text
            Return Nothing
        End Using
    End Function

    Private Sub New(title As String, prompt As String, value As String)
        Me.Text = title
        Me.Icon = _MainForm.Icon
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False : Me.MaximizeBox = False : Me.ShowInTaskbar = False
        Me.ClientSize = New System.Drawing.Size(380, 110)
        Dim lbl As New System.Windows.Forms.Label() With {.Text = prompt, .AutoSize = True, .Location = New System.Drawing.Point(12, 12)}
        _box.Text = value
        _box.SetBounds(12, 34, 356, 24)
        Dim ok As New System.Windows.Forms.Button() With {.Text = "OK", .DialogResult = System.Windows.Forms.DialogResult.OK,
               .Size = New System.Drawing.Size(90, 28), .Location = New System.Drawing.Point(180, 72)}
        ' The Cancel caption is English only when lang is exactly "_en"; any other value shows the
        ' Greek caption.
        Dim cn As New System.Windows.Forms.Button() With {.Text = If(ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en", "Cancel", "Άκυρο"), .DialogResult = System.Windows.Forms.DialogResult.Cancel,
               .Size = New System.Drawing.Size(90, 28), .Location = New System.Drawing.Point(278, 72)}
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lbl, _box, ok, cn})
        ' Enter presses OK and Escape presses Cancel; because both buttons carry a DialogResult,
        ' either one closes the modal dialog without a click handler.
        Me.AcceptButton = ok : Me.CancelButton = cn
    End Sub
End Class
