Imports ElectricalOMCommon

''' <summary>
''' The PV arrays (strings) of a solar PV verification certificate, edited in a grid.
''' </summary>
Public Class Solar_PV_Array_Grid
    Inherits CertificateListGrid

    Public Sub Init(cert As Solar_PV_System_Verification_Certificate)
        If cert Is Nothing Then Exit Sub
        If cert.String_Array Is Nothing Then cert.String_Array = New List(Of Solar_PV_Array)
        Bind(cert.String_Array)
    End Sub
End Class
