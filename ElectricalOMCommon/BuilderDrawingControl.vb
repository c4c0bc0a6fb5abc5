''' <summary>
''' An empty public class with no declared members or base class.
''' </summary>
Public Class BuilderDrawingControl

End Class
