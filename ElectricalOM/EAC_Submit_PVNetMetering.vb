''' <summary>
''' Declares a public class with no members, fields or behaviour of its own.
''' </summary>
Public Class EAC_Submit_PVNetMetering
End Class
