' Wraps an incomer symbol's BaseShape for a property grid with no label entries; IsIncomer is true
' only when that shape is an IncomerIsolator.
Imports PelmeRa.VDFTypes

Public Class IncomerPropertySchematicItems
    Inherits PropertySchematicItems
    Public _Shape As BaseShape
    Public Overrides ReadOnly Property BaseShape As BaseShape
        Get
            Return _Shape
        End Get
    End Property
    Public ReadOnly Property IsIncomer() As Boolean
        Get
            If TypeOf _Shape Is IncomerIsolator Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Sub New(s As BaseShape)
        Me._Shape = s
    End Sub
End Class
