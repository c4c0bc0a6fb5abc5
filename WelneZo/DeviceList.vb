Imports ElectricalOMCommon

''' <summary>
''' The devices of a fire alarm device list certificate, edited in a grid.
''' </summary>
Public Class DeviceList
    Inherits CertificateListGrid

    Public Sub Init(cert As FireAlarm4_DeviceList, form As FireAlarm_4_DeviceList_TabPage)
        If cert Is Nothing Then Exit Sub
        If cert.DeviceList Is Nothing Then cert.DeviceList = New List(Of FireAlarm4_DeviceList.FireAlarmDevice)
        Bind(cert.DeviceList)
    End Sub
End Class
