' Moves five Part 1 text values between a BS7909_G3 certificate and this form's text boxes: Init
' fills the boxes, Save writes them back, and Close drops the certificate.
Imports ElectricalOMCommon
Public Class BS7909_G3_Part1
    Public _cert As BS7909_G3
    Public Sub Close()
        _cert = Nothing
    End Sub
    Public Sub Init(_c As BS7909_G3)
        _cert = _c
        Me.txtEvent.Text = _cert.G3_Part1_Event
        Me.txtVenueName.Text = _cert.G3_Part1_Venue
        Me.txtNumberCertificate.Text = _cert.G3_Part1_Certificates_Att
        Me.txtCompletion.Text = _cert.G3_Part1_Completion_Date
        Me.txtRemoval.Text = _cert.G3_Part1_Removal_Date
    End Sub
    ''' <summary>
    ''' Needs a prior Init and no Close since, as _cert is used unchecked; dates are stored as raw
    ''' text.
    ''' </summary>
    Public Sub Save()
        _cert.G3_Part1_Event = Me.txtEvent.Text
        _cert.G3_Part1_Venue = Me.txtVenueName.Text
        _cert.G3_Part1_Certificates_Att = Me.txtNumberCertificate.Text
        _cert.G3_Part1_Completion_Date = Me.txtCompletion.Text
        _cert.G3_Part1_Removal_Date = Me.txtRemoval.Text
    End Sub
End Class
