''' <summary>
''' Declares a public class whose body here contributes no fields, methods or state.
''' </summary>
Public Class DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report

End Class
