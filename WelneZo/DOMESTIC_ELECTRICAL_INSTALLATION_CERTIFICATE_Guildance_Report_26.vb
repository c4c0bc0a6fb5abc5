''' <summary>
''' Declares a third public class, empty here, adding no data or logic to call.
''' </summary>
Public Class DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_26

End Class
