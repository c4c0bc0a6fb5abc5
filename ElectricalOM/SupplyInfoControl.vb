''' <summary>
''' Declares a public class whose body adds no fields, properties or methods.
''' </summary>
Public Class SupplyInfoControl

End Class
