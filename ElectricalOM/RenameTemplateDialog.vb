''' <summary>
''' Asks the user for a name and, optionally, a location picked from a tree. OK closes with
''' DialogResult.OK only when the name box has text, and Cancel closes with Cancel. Ticking the
''' checkbox enables the browse button and opens a TreeviewDialog loaded from CustomNode and
''' _imageList. CustomNode must be set before the dialog is shown, or browsing does nothing.
''' </summary>
Public Class RenameTemplateDialog

    Private _customNode As TreeNode
    Public Property CustomNode() As TreeNode
        Get
            Return _customNode
        End Get
        Set(ByVal value As TreeNode)
            _customNode = value
        End Set
    End Property

    ''' <summary>
    ''' Starts empty rather than Nothing, so callers read "" when no location was picked or the
    ''' picker was cancelled.
    ''' </summary>
    Private _customPath As String = ""
    Public Property CustomPath() As String
        Get
            Return _customPath
        End Get
        Set(ByVal value As String)
            _customPath = value
        End Set
    End Property

    ''' <summary>
    ''' Hide elements relating to custom path
    ''' </summary>
    Sub HideCustomPath()
        Me.btnCustomLocation.Visible = False
        Me.txtCustomLocation.Visible = False
        Me.ckxCustomLocation.Visible = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

        ' Only the length is checked, so a name made of spaces is accepted.
        If Me.TextBoxEx1.Text.Length > 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Please provide a name!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public _imageList As ImageList = Nothing
    Private Sub btnCustomLocation_Click(sender As Object, e As EventArgs) Handles btnCustomLocation.Click

        If Not CustomNode Is Nothing Then
            Dim frm As New TreeviewDialog
            frm._imageList = _imageList
            frm.LoadNodes(CustomNode)
            frm.ShowDialog(Me)

            If frm.DialogResult = DialogResult.OK Then
                txtCustomLocation.Text = frm.CustomLocationStr
                CustomPath = frm.CustomLocationStr
            Else
                txtCustomLocation.Text = ""
                CustomPath = ""
            End If
        End If

    End Sub

    Private Sub ckxCustomLocation_CheckedChanged(sender As Object, e As EventArgs) Handles ckxCustomLocation.CheckedChanged
        btnCustomLocation.Enabled = ckxCustomLocation.Checked
        ' Unticking only disables the button, so the text box and CustomPath keep their last
        ' value.
        If ckxCustomLocation.Checked = True Then btnCustomLocation_Click(sender, e)
    End Sub

End Class
