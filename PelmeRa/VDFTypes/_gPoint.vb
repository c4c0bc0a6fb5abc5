' A gPoint subclass marked Serializable that adds no fields, methods or overrides, so each
' instance holds only the state gPoint itself defines.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects


Namespace VDFTypes
    ''' <summary>
    ''' Serializable gPoint subclass. Every constructor passes its arguments unchanged to the
    ''' matching gPoint constructor.
    ''' </summary>
    <Serializable()> Public Class _gPoint
        Inherits gPoint
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Accepts any gPoint, including another _gPoint, which lets a plain point be turned into
        ''' this serializable type.
        ''' </summary>
        Public Sub New(_gp As gPoint)
            MyBase.New(_gp)
        End Sub

        Public Sub New(_x As Double)
            MyBase.New(_x)
        End Sub

        Public Sub New(_x As Double, _y As Double)
            MyBase.New(_x, _y)
        End Sub

        ''' <summary>
        ''' Of these constructors, only this one passes a z value explicitly.
        ''' </summary>
        Public Sub New(_x As Double, _y As Double, _z As Double)
            MyBase.New(_x, _y, _z)
        End Sub
    End Class
End Namespace
