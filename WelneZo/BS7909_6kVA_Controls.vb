Imports ElectricalOMCommon

''' <summary>
''' The pages of the BS 7909 certificate for supplies up to 6 kVA: parts 1 to 3, one under another.
''' </summary>
Public Class BS7909_6kVA_Controls
    Inherits UserControl

    Friend WithEvents BS7909_6kVA_Part11 As BS7909_6kVA_Part1
    Friend WithEvents BS7909_6kVA_Part21 As BS7909_6kVA_Part2
    Friend WithEvents BS7909_6kVA_Part31 As BS7909_6kVA_Part3
    Private _cert As BS7909_6kVA
    Private _ukctrl As BS7909_6kVA_Tabpage

    Public Sub New()
        BS7909_6kVA_Part11 = New BS7909_6kVA_Part1()
        BS7909_6kVA_Part21 = New BS7909_6kVA_Part2()
        BS7909_6kVA_Part31 = New BS7909_6kVA_Part3()
        Dim y As Integer = 0
        For Each p As Control In {BS7909_6kVA_Part11, BS7909_6kVA_Part21, BS7909_6kVA_Part31}
            p.Location = New Point(0, y)
            y += p.Height + 6
            Controls.Add(p)
        Next
        AutoScroll = True
    End Sub

    Public Sub Init(cert As BS7909_6kVA, ukctrl As BS7909_6kVA_Tabpage)
        _cert = cert
        _ukctrl = ukctrl
        BS7909_6kVA_Part11.Init(cert)
        BS7909_6kVA_Part21.Init(cert)
        BS7909_6kVA_Part31.Init(cert)
    End Sub

    ''' <summary>
    ''' Each part saves into the certificate it got in Init.
    ''' </summary>
    Public Sub FillCertificate(c As BS7909_6kVA)
        BS7909_6kVA_Part11.Save()
        BS7909_6kVA_Part21.Save()
        BS7909_6kVA_Part31.Save()
    End Sub

    Public Sub Close()
        BS7909_6kVA_Part11.Close()
        BS7909_6kVA_Part21.Close()
        BS7909_6kVA_Part31.Close()
        _cert = Nothing
        _ukctrl = Nothing
    End Sub
End Class
