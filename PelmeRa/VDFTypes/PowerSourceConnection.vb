' Gives a Rectangle shape that adds no state of its own and ignores pointer input. Serialization
' and copying pass straight through to Rectangle, and hover and click handlers are overridden with
' empty bodies.
Imports PelmeRa.Primitives
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace VDFTypes
    <Serializable()> Public Class PowerSourceConnection
        Inherits Rectangle
        Implements ISerializable

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            'serialization
        End Sub
        Public Sub New()
        End Sub
        Public Sub New(cp As PowerSourceConnection)
            MyBase.New(cp)
            'serialization
        End Sub
        Public Sub New(_w As Decimal, _h As Decimal)
            MyBase.New(_w, _h)
        End Sub


        ''' <summary>
        ''' Empty overrides, so hovering or clicking this shape triggers none of the base handling.
        ''' </summary>
        Public Overrides Sub RaiseHovered(gp As gPoint)

        End Sub
        Public Overrides Sub RaiseClicked(gp As gPoint, _click As Click)

        End Sub

    End Class
End Namespace
