''' <summary>
''' Dialog that collects FTP connection settings through public string properties that read and
''' write its controls' text directly, so callers can preset values before showing it and read them
''' back after it closes. The OK and Cancel buttons set the DialogResult that tells the caller which
''' one closed it. The posting-method combo box keeps a separate text box filled with the matching
''' URL scheme prefix. On load, an unselected posting method defaults to the first list entry.
''' </summary>
Public Class FtpDetailsForm
    'Public Properties to Get/Set the Values of PostingMethod, ServerUrl, PortNumber, RemoteDirectory, Username, and Password
    Public Property PostingMethod() As String
        Get
            Return cbxPostingMethod.Text
        End Get
        Set(ByVal value As String)
            cbxPostingMethod.Text = value
        End Set
    End Property
    Public Property ServerUrl() As String
        Get
            Return txtServerUrl.Text
        End Get
        Set(ByVal value As String)
            txtServerUrl.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as raw text with no numeric check here, so a caller must parse and validate it.
    ''' </summary>
    Public Property PortNumber() As String
        Get
            Return txtPortNumber.Text
        End Get
        Set(ByVal value As String)
            txtPortNumber.Text = value
        End Set
    End Property

    Public Property RemoteDirectory() As String
        Get
            Return txtRemoteDirectory.Text
        End Get
        Set(ByVal value As String)
            txtRemoteDirectory.Text = value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return txtUsername.Text
        End Get
        Set(ByVal value As String)
            txtUsername.Text = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    Private Sub FtpDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SelectedIndex is -1 when nothing is chosen, and setting it to 0 also raises
        ' SelectedIndexChanged, which fills the scheme prefix box.
        If cbxPostingMethod.SelectedIndex < 0 Then
            cbxPostingMethod.SelectedIndex = 0
        End If
    End Sub
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub cbxPostingMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPostingMethod.SelectedIndexChanged
        ' The comparison is exact and case-sensitive, and any other text leaves the prefix box as
        ' it was.
        If cbxPostingMethod.Text = "FTP" Then
            txtPostingMethod.Text = "ftp://"
        ElseIf cbxPostingMethod.Text = "SFTP" Then
            txtPostingMethod.Text = "sftp://"
        End If
    End Sub
End Class
