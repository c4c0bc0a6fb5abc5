Imports ElectricalOMCommon

''' <summary>
''' The deviations from the emergency lighting standard recorded on a certificate, edited in a grid.
''' </summary>
Public Class EmergencyLightingDeviations
    Inherits CertificateListGrid

    ''' <summary>The certificate whose EmergencyLightingDeviations list the grid shows.</summary>
    Public _certficate As Object

    Public Sub init(c As Object)
        _certficate = c
        If c IsNot Nothing Then Bind(Of EmergencyLightingDeviation)(c.EmergencyLightingDeviations)
    End Sub

    Public Overloads Sub Close()
        MyBase.Close()
        _certficate = Nothing
    End Sub
End Class

''' <summary>Deviations of the small-premises certificate.</summary>
Public Class EmergencyLightingControl_1_Deviations
    Inherits EmergencyLightingDeviations
End Class

''' <summary>Deviations of the periodic inspection certificate.</summary>
Public Class EmergencyLightingControl_3_Deviations
    Inherits EmergencyLightingDeviations
End Class

''' <summary>Deviations of the large-premises certificate.</summary>
Public Class EmergencyLightingControl_4_Deviations
    Inherits EmergencyLightingDeviations
End Class
