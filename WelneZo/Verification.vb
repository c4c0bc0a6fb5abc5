''' <summary>
''' Binds the three verification flags of a FireAlarm3_Design to three check boxes: Init loads the
''' flags and keeps the object, and Save copies the boxes back.
''' </summary>
Public Class Verification

    Public _cert As ElectricalOMCommon.FireAlarm3_Design

    Public Property Title As String
        Set(value As String)
            GroupControlClient.Text = value
        End Set
        Get
            Return GroupControlClient.Text
        End Get
    End Property

    Public Sub Close()
        _cert = Nothing

    End Sub

    Public Sub Init(_c As ElectricalOMCommon.FireAlarm3_Design)
        _cert = _c

        CheckEdit1.Checked = _c.Verification_Yes
        CheckEdit2.Checked = _c.Verification_No
        ' Each flag is copied on its own, so nothing here keeps just one box checked.
        CheckEdit3.Checked = _c.Verification_Tbd

    End Sub

    Public Sub Save()
        _cert.Verification_Yes = CheckEdit1.Checked
        _cert.Verification_No = CheckEdit2.Checked
        _cert.Verification_Tbd = CheckEdit3.Checked

    End Sub
End Class
