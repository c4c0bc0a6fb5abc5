Imports ElectricalOMCommon

''' <summary>
''' Dialog that holds the custom attributes editor (AttrEditor). The caller sets the editor's mode,
''' attributes and pages before ShowDialog and reads AttrEditor._attributes after it; closing the dialog
''' takes the edited grid values into that dictionary.
''' </summary>
Public Class CustomAttributesForm
    Inherits Form

    Public ReadOnly AttrEditor As CustomAttributesEditor

    Public Sub New(main As Object)
        AttrEditor = New CustomAttributesEditor(main)
        AttrEditor.Dock = DockStyle.Fill
        Controls.Add(AttrEditor)
        Text = "Custom attributes"
        ClientSize = New Size(640, 420)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        AttrEditor.CustomAttributesEditor_Closing()
        MyBase.OnFormClosing(e)
    End Sub
End Class
