Imports PelmeRa.Primitives

Namespace Groups
    ''' <summary>
    ''' A container that starts with one slot instead of the base default.
    ''' </summary>
    <Serializable>
    Public Class ContainerST1(Of T As {Class, CircuitOM})
        Inherits Container(Of T)

        ''' <summary>
        ''' Overridden so that a clone stays a ContainerST1 and keeps its one-slot default.
        ''' </summary>
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cl As New ContainerST1(Of T)()
            MyBase._Clone(cl, root_container)
            Return DirectCast(cl, BasicContainer(Of T))
        End Function
        Public Sub New(cp As Container(Of T))
            MyBase.New(cp)
        End Sub
        Public Sub New(modules As T(), store As T(), first As Boolean)
            MyBase.New(modules, store, first)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal initial_capacity As UInteger)
            MyBase.new(initial_capacity)
        End Sub
        ''' <summary>
        ''' Called from the base constructor through Defaults.
        ''' </summary>
        Protected Overrides Function _default_capacity() As UInteger
            Return 1
        End Function
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return CType(Me._ShallowCopy(Of ContainerST1(Of T))(), ContainerST1(Of T))
        End Function
    End Class

End Namespace
