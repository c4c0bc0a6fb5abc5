''' <summary>
''' Declares a public class with no members, fields or behavior of its own.
''' </summary>
Public Class MW_Guildance_Report_17

End Class
