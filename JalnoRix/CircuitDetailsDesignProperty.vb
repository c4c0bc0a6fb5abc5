''' <summary>
''' Holds a selected circuit string and an auto-select flag as plain properties over private fields,
''' alongside the Plan field inherited from the base class, with no checks or side effects on set.
''' </summary>
Public Class CircuitDetailsDesignProperty
    Inherits BaseDesignProperty
    Dim _SelectedCircuit As String
    Public Property SelectedCircuit As String
        Get
            Return _SelectedCircuit
        End Get
        Set(ByVal value As String)
            _SelectedCircuit = value
        End Set
    End Property
    Dim _AutoSelect As Boolean
    Public Property AutoSelect As Boolean
        Get
            Return _AutoSelect
        End Get
        Set(ByVal value As Boolean)
            _AutoSelect = value
        End Set
    End Property
End Class
