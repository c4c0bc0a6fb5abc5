' On load, sets two label captions to English when the shared language setting is "_en".
Imports ElectricalOMCommon
Public Class IsolatorEditorControl
    Private Sub SetLang()
        ' Any other language value leaves both captions unchanged.
        If Electrical2OMeditionFunctions.lang = "_en" Then
            Label68.Text = "Type"
            Label256.Text = "Poles"
        End If
    End Sub
    Private Sub IsolatorEditorControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetLang()
    End Sub
End Class
