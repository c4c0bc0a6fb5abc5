''' <summary>
''' Declares a second public class which, in this declaration, has no members or behaviour.
''' </summary>
Public Class DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_22

End Class
