''' <summary>
''' Asks for the description of a new switches configuration and saves the present switch
''' states under it (RootContainer._save_switches_configuration). Opened from
''' SwitchesConfigurationForm's New button; OK only with a description not used yet.
''' </summary>
Public Class NewSwitchesConfiguration
    Inherits Form

    Protected _owner_form As SwitchesConfigurationForm
    Protected _root_container As RootContainer
    ''' <summary>
    ''' WithEvents is what lets OnOkButtonClick bind through Handles OkButton.Click.
    ''' </summary>
    Friend WithEvents DescriptionTextBox As New TextBox
    Friend WithEvents OkButton As New Button
    Friend WithEvents CancelButtonControl As New Button

    Public Sub New(_owner_form As SwitchesConfigurationForm, _root_container As RootContainer)
        Me._owner_form = _owner_form
        Me._root_container = _root_container
        Text = "New switches configuration"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(320, 90)
        Dim _label As New Label With {.Text = "Description:", .Location = New Point(10, 14), .AutoSize = True}
        DescriptionTextBox.SetBounds(90, 10, 220, 22)
        OkButton.Text = "OK"
        OkButton.SetBounds(150, 52, 75, 26)
        CancelButtonControl.Text = "Cancel"
        CancelButtonControl.SetBounds(235, 52, 75, 26)
        ' Only Cancel carries a DialogResult, so clicking it closes the dialog with nothing saved;
        ' OK closes only through its handler.
        CancelButtonControl.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {_label, DescriptionTextBox, OkButton, CancelButtonControl})
        ' Enter triggers OK's click handler and Esc triggers the Cancel button.
        AcceptButton = OkButton
        CancelButton = CancelButtonControl
    End Sub

    Private Sub OnOkButtonClick(sender As Object, e As EventArgs) Handles OkButton.Click
        Dim _description As String = DescriptionTextBox.Text.Trim()
        ' A blank or whitespace-only description is ignored silently, and the dialog stays open.
        If _description.Length = 0 Then Return
        ' The trimmed text is compared with each stored description. A match shows a warning,
        ' saves nothing and leaves the dialog open so the user can edit the text.
        For Each _configuration As SwitchesConfiguration In _root_container._switches_configurations._configurations
            If _configuration._description = _description Then
                MessageBox.Show(Me, "A configuration with this description exists already.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Next
        ' Saving happens only after the loop has found no duplicate.
        _root_container._save_switches_configuration(_description)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
