''' <summary>
''' Dialog with two actions, both passed to OpenFileWebSiteProccess: a link opens a support article,
''' and Button1 runs install_net35.bat from WORKING_PATH.
''' </summary>
Public Class FrameWork35


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            OpenFileWebSiteProccess("https://support.example/site/knowledgebase.php?action=displayarticle&id=13")
        Catch ex As Exception
            ' If the page fails to open, the message shows the address so the user can open it
            ' manually. The text is English when lang is "_en" and Greek otherwise.
            If lang = "_en" Then
                MessageBox.Show("Error opening web page. Please open with your browser our URL: " & ControlChars.NewLine + "https://support.example/site/knowledgebase.php?action=displayarticle&id=13", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Σφάλμα κατά το άνοιγμα της ιστοσελίδας. Παρακαλώ επισκευτείτε, από το πρόγραμμα πλοήγησής σας, την ιστοσελίδα της Examplesoft στη διεύθυνση: " & ControlChars.NewLine + "https://support.example/site/knowledgebase.php?action=displayarticle&id=13", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' There is no Try here, so an exception from OpenFileWebSiteProccess passes out of this
        ' click handler.
        OpenFileWebSiteProccess(WORKING_PATH & "install_net35.bat")
    End Sub
End Class
