''' <summary>
''' Dialog that exposes an enable checkbox and a server key box as properties. Unchecking makes the
''' key read-only. Apply closes with DialogResult.OK so the caller can read both properties.
''' </summary>
Public Class OnlineServerForm

    Public Property IsOnlineServerEnabled As Boolean
        Get
            Return cbxEnable.Checked
        End Get
        Set(value As Boolean)
            cbxEnable.Checked = value
        End Set
    End Property

    Public Property ServerKey As String
        Get
            Return txtServerKey.Text
        End Get
        Set(value As String)
            txtServerKey.Text = value
        End Set
    End Property

    Private Sub cbxEnable_CheckedChanged(sender As Object, e As EventArgs) Handles cbxEnable.CheckedChanged
        txtServerKey.ReadOnly = Not cbxEnable.Checked
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
