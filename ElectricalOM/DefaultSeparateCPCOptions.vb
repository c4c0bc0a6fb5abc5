''' <summary>
''' The choice of the default size of a separate CPC: by the regulation's table (RadioButton1,
''' whose text the caller sets) or as 100 %, 50 % or 25 % of the phase conductor.
''' </summary>
Public Class DefaultSeparateCPCOptions
    Inherits Form

    ''' <summary>
    ''' The four radios sit directly on the form, so they form one group and checking one unchecks
    ''' the others. The chosen size is held only in their Checked state; the form has no member that
    ''' returns it as a value.
    ''' </summary>
    Friend WithEvents RadioButton1 As New RadioButton With {.AutoSize = True, .Location = New Point(16, 16), .Text = "Table 54.7 of BS7671"}
    Friend WithEvents RadioButton2 As New RadioButton With {.AutoSize = True, .Location = New Point(16, 44), .Text = "100% of Ph conductor"}
    Friend WithEvents RadioButton3 As New RadioButton With {.AutoSize = True, .Location = New Point(16, 72), .Text = "50% of Ph conductor"}
    Friend WithEvents RadioButton4 As New RadioButton With {.AutoSize = True, .Location = New Point(16, 100), .Text = "25% of Ph conductor"}
    ''' <summary>
    ''' With DialogResult set on the buttons, a click closes the modal dialog with OK or Cancel
    ''' without any Click handler.
    ''' </summary>
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(116, 136), .Size = New Size(75, 25), .DialogResult = DialogResult.OK}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(197, 136), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Default size of separate CPC"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(288, 174)
        Controls.AddRange(New Control() {RadioButton1, RadioButton2, RadioButton3, RadioButton4, OK_Button, Cancel_Button})
        ' Enter presses OK and Escape presses Cancel.
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    ''' <summary>Checks the radio of the given size.</summary>
    Public Sub SetRadios(size As GlobalData.EnumSeparateCPCDefaultSize)
        ' Each line compares size with one member, so only the matching radio ends up checked. For
        ' example, Ph_50 gives False, False, True, False. A value matching none of the four leaves
        ' all of them unchecked.
        RadioButton1.Checked = size = GlobalData.EnumSeparateCPCDefaultSize.Table54_7
        RadioButton2.Checked = size = GlobalData.EnumSeparateCPCDefaultSize.Ph_100
        RadioButton3.Checked = size = GlobalData.EnumSeparateCPCDefaultSize.Ph_50
        RadioButton4.Checked = size = GlobalData.EnumSeparateCPCDefaultSize.Ph_25
    End Sub
End Class
