Imports ElectricalOMCommon

''' <summary>
''' The emergency lighting devices of a certificate (DeviceList), edited in a grid.
''' </summary>
Public Class EmergencyLighting_DeviceList
    Inherits CertificateListGrid

    Public Sub Init(cert As Object)
        If cert IsNot Nothing Then Bind(Of EmergencyLightingDevice)(cert.DeviceList)
    End Sub

    ''' <summary>
    ''' Shows or hides the inspection outcome columns (Inspection*).
    ''' </summary>
    Public Sub VisibilityOfInspectionItems(visible As Boolean)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            If col.FieldName.StartsWith("Inspection") Then col.Visible = visible
        Next
    End Sub
End Class
