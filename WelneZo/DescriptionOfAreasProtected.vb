' Edits a fire alarm design's protected-areas description: Init copies it into the text box, Save
' writes the edited text back, and Close drops the held design.
Imports DevExpress.XtraEditors

Public Class DescriptionOfAreasProtected
    Public _cert As ElectricalOMCommon.FireAlarm3_Design

    Public Property Title() As String
        Get
            Return GroupControlClient.Text
        End Get
        Set(ByVal value As String)
            GroupControlClient.Text = value
        End Set
    End Property

    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(_c As ElectricalOMCommon.FireAlarm3_Design)
        _cert = _c

        TextEditDescription.Text = _cert.DescriptionOfAreasProtected
    End Sub

    Public Sub Save()
        ' Requires Init first; before Init or after Close, _cert is Nothing and this throws.
        _cert.DescriptionOfAreasProtected = TextEditDescription.Text
    End Sub
End Class
