''' <summary>
''' Declares an empty public class that holds no state and defines no behaviour.
''' </summary>
Public Class EICR_Guildance_Report

End Class
