Imports MidaTraCommon

<Serializable> _
Public Class Solar_PV_Comments

    Public _cert As Solar_PV_System_Verification_Certificate

    Public Sub New()
        MyBase.New

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub Close()
        _cert = Nothing

    End Sub
    ''' <summary>
    ''' Save writes into this same certificate.
    ''' </summary>
    Public Sub Init(_c As Solar_PV_System_Verification_Certificate)
        _cert = _c

        txtArrayComments.Text = _cert.Comments_Array

    End Sub


    ''' <summary>
    ''' Valid only between Init and Close, while the certificate is set.
    ''' </summary>
    Public Sub Save()

        _cert.Comments_Array = txtArrayComments.Text

    End Sub

End Class
