''' <summary>
''' Defines the WarningsRevisions class, which has no members of its own.
''' </summary>
Public Class WarningsRevisions

End Class
