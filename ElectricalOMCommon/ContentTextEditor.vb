''' <summary>
''' Minimal text editor for figure texts (single or multiline).
''' No MaskedTextBox usage.
''' </summary>
Partial Public Class ContentTextEditor

    ''' <summary>
    ''' Flattens text for the single-line TextBox. CRLF is replaced first so that one Windows line
    ''' break becomes one space rather than two. Lone LF, lone CR and the two-character sequence \P
    ''' are then replaced too. Example: "A" &amp; vbCrLf &amp; "B\PC" becomes "A B C".
    ''' </summary>
    Public Shared Function OneLine(s As String) As String
        Return If(s, "").Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ").Replace("\P", " ")
    End Function

    Public ReadOnly Property WrittenText As String
        Get
            ' Returns the text exactly as typed, untrimmed; EditAt compares it with the flattened
            ' original to detect a change.
            Return TextBox1.Text
        End Get
    End Property

    Public Sub New(text As String)
        ' Initialize strings.
        Dim isen As Boolean = (ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en")
        ' Only a lang value of "_en" gives English captions; any other value gives Greek.
        Me.Text = If(isen, "Edit text", "Επεξεργασία κειμένου")

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

        ' Set up the dialog's look and feel.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        ' The size and control bounds are laid out for 96 DPI, and AutoScaleMode.Dpi scales them
        ' on higher-DPI screens.
        Me.ClientSize = New System.Drawing.Size(460, 84)

        Me.TextBox1.Name = "TextBox1"
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonCancel.Name = "ButtonCancel"

        'textBox1
        Me.TextBox1.Multiline = False
        Me.TextBox1.Text = text
        Me.TextBox1.SetBounds(12, 14, 436, 23)
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right


        ' buttonOK.
        Me.ButtonOK.Text = "OK"
        ' Setting DialogResult makes a click close the modal dialog with that result, with no
        ' click handler needed; EditAt treats any result other than OK as no edit.
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.SetBounds(292, 49, 75, 25)
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right

        ' buttonCancel.
        Me.ButtonCancel.Text = If(isen, "Cancel", "Άκυρο")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.SetBounds(373, 49, 75, 25)
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right

        ' Add all of the controls to the form.
        Me.Controls.AddRange(New System.Windows.Forms.Control() {
        Me.TextBox1, Me.ButtonOK, Me.ButtonCancel})

        ' Assign the accept and cancel buttons
        Me.AcceptButton = Me.ButtonOK
        ' Enter triggers ButtonOK and Esc triggers ButtonCancel.
        Me.CancelButton = Me.ButtonCancel
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Owner is set by ShowDialog(owner), so the dialog takes the main window's icon when one
        ' is passed.
        If Me.Owner IsNot Nothing Then Me.Icon = Me.Owner.Icon

        ' Selecting all the text means typing replaces the whole existing string.
        Me.TextBox1.SelectAll()
        Me.TextBox1.Focus()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' A whitespace-only entry disables OK, which also stops Enter from accepting it; the trim
        ' is used only for this check.
        Me.ButtonOK.Enabled = TextBox1.Text.Trim.Length > 0
    End Sub

End Class
