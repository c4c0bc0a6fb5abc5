''' <summary>
''' Declares a class whose body adds no fields, methods or event handlers.
''' </summary>
Public Class StraightLayoutExplain


End Class
