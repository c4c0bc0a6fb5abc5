''' <summary>
''' Declares another empty public class, with no fields, properties, methods or state.
''' </summary>
Public Class EICR_Guildance_Report_22

End Class
