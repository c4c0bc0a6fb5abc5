Imports ElectricalOMCommon

''' <summary>
''' A per-textbox duplicate-ID error icon. Floats over a grid-cell TextBox as
''' an anchored <see cref="PictureBox"/> at the box's right edge; when
''' <see cref="main.DuplicateCableIDTextFor"/> finds a duplicate the icon
''' shows, the box text gets error-padded and the explanation is kept for
''' display on click. Otherwise the icon hides and the box reverts to the
''' normal text margin.
''' </summary>
Friend Class CableIDDuplicateIcon
    ''' <summary>
    ''' EC_RIGHTMARGIN sets only the right margin, whose width goes in the high word of lParam.
    ''' </summary>
    Private Const EM_SETMARGINS As Integer = &HD3
    Private Const EC_RIGHTMARGIN As Integer = &H2

    Private ReadOnly _box As TextBox
    Private ReadOnly _icon As PictureBox
    Private _text As String

    Public Sub New(ByVal box As TextBox)
        _box = box
        _icon = New PictureBox With {
            .Image = My.Resources._error,
            .SizeMode = PictureBoxSizeMode.Zoom,
            .Size = New Size(16, 16),
            .Cursor = Cursors.Hand,
            .Visible = False,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Right
        }
        ' This puts the icon 2 px in from the right edge, centred vertically; for example, a
        ' 100x20 client area gives (82, 2). Math.Max keeps it at the top when the box is shorter
        ' than the icon.
        _icon.Location = New Point(_box.ClientSize.Width - _icon.Width - 2,
                                   Math.Max(0, (_box.ClientSize.Height - _icon.Height) \ 2))
        _box.Controls.Add(_icon)
        AddHandler _icon.Click, AddressOf Icon_Click
    End Sub

    ''' <summary>Recheck the box's current text for a duplicate cable ID, given the
    ''' <paramref name="edited"/> element, updating the icon and the text margin.</summary>
    Public Sub Check(ByVal m As main, ByVal edited As element)
        ' Nothing means no duplicate, including when m is Nothing. The text is kept for
        ' Icon_Click.
        _text = If(m Is Nothing, Nothing, m.DuplicateCableIDTextFor(_box.Text, edited))
        Dim hasError = _text IsNot Nothing
        If _icon.Visible <> hasError Then _icon.Visible = hasError
        ' Without a handle the margin is not set, so Check must run again after the handle is
        ' created. With an error, the margin is 16 + 4 = 20 px, sent as 20 << 16.
        If _box.IsHandleCreated Then _
            SendMessage(_box.Handle, EM_SETMARGINS, New IntPtr(EC_RIGHTMARGIN),
                        New IntPtr(If(hasError, (_icon.Width + 4) << 16, 0)))
    End Sub

    Private Sub Icon_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Does nothing when the last Check found no duplicate.
        If _text IsNot Nothing Then _
            MessageBox.Show(_box.FindForm(), _text, If(lang = "_en", "Duplicate cable ID", "Διπλός αριθμός καλωδίου"),
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function
End Class
