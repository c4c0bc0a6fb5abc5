''' <summary>
''' Lists the elements of the project that the Revit export no longer holds (CheckedListBox1);
''' the caller removes the ones checked here.
''' </summary>
Public Class RevitNotFoundElements
    Inherits Form

    Friend WithEvents Label1 As New Label With {.AutoSize = False, .Location = New Point(12, 9), .Size = New Size(396, 34), .Text = "These elements were not found in the Revit export. Check the ones to remove from the project."}
    Friend WithEvents CheckedListBox1 As New CheckedListBox With {.CheckOnClick = True, .Location = New Point(12, 46), .Size = New Size(396, 244), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(333, 298), .Size = New Size(75, 25), .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Text = "Elements not found in Revit"
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 335)
        Controls.AddRange(New Control() {Label1, CheckedListBox1, OK_Button})
        AcceptButton = OK_Button
    End Sub
End Class
