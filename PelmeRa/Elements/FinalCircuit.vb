' A serializable generic circuit that passes every constructor through to BasicCircuit and
' overrides Document only to delegate both accessors to the base.
Imports System.Security
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.Primitives
Namespace Elements
<Serializable>
Public Class FinalCircuit(Of TypeGraphic As {New, BaseShape}, TypeGraphicConductor As {New, BaseShape, PolyOM})
    Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)
    Public Sub New(Doc As Object)

        MyBase.New(Doc)

    End Sub
    Public Sub New(Doc As Object, Graphic As TypeGraphic)

        MyBase.New(Doc, Graphic)

    End Sub
    Public Sub New()
        'Empty Constructor (Required for Serialization)
    End Sub

    Public Sub New(kind As String)

        MyBase.New(kind)

    End Sub

    Public Sub New(cp As FinalCircuit(Of TypeGraphic, TypeGraphicConductor))

        MyBase.New(cp)

    End Sub
    ''' <summary>
    ''' This (copy, InitializationMethod) signature is the one Functions._get_copy looks up by
    ''' reflection; without it GetConstructor returns Nothing for this type and no copy can be made.
    ''' </summary>
    Public Sub New(cp As FinalCircuit(Of TypeGraphic, TypeGraphicConductor), _initialization_method As InitializationMethod)

        MyBase.New(cp, _initialization_method)

    End Sub
    Public Overrides Property Document As MiviTro.Professional.vdObjects.vdDocument
        Get
            Return MyBase.Document
        End Get
        Set(value As MiviTro.Professional.vdObjects.vdDocument)
            MyBase.Document = value
        End Set
    End Property


End Class
End Namespace
