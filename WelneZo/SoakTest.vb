''' <summary>
''' Binds the soak-test fields of a FireAlarm3_Design to two check boxes and a text box: Init copies
''' the fields into the controls and stores the object, and Save writes the controls back into it.
''' </summary>
Public Class SoakTest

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
        ' Save needs a new Init after this, because it writes through _cert.
        _cert = Nothing

    End Sub

    Public Sub Init(_c As ElectricalOMCommon.FireAlarm3_Design)
        _cert = _c

        CheckEdit1.Checked = _c.SoakTest_HasSoakPeriod
        TextEdit1.Text = _c.SoakTest_SoakPeriod
        CheckEdit2.Checked = _c.SoakTest_NoSoakTestNecessary

    End Sub

    Public Sub Save()
        _cert.SoakTest_HasSoakPeriod = CheckEdit1.Checked
        _cert.SoakTest_SoakPeriod = TextEdit1.Text
        _cert.SoakTest_NoSoakTestNecessary = CheckEdit2.Checked

    End Sub
End Class
