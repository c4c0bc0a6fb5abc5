''' <summary>
''' Declares a public class, adding no members in this declaration.
''' </summary>
Public Class QRCodeLabelReport
End Class
