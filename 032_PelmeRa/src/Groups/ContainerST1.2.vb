Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements

Namespace Groups
    <Serializable> Public Class ContainerST1(Of T As {Class, CircuitOM})
        Inherits Container(Of T)
        ''' <summary>
        ''' Builds a ContainerST1 so the clone keeps the single-slot default and this ShallowCopy.
        ''' </summary>
        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim ctx As New ContainerST1(Of T)
            MyBase._Clone(ctx, root_container)
            Return ctx
        End Function
        Public Sub New(cp As Container(Of T))
            MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Takes one half of a split container: first gets the ceiling half.
        ''' </summary>
        Public Sub New(modules As T(), store As T(), first As Boolean)
            MyBase.New(modules, store, first)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(initial_capacity As UInt32)
            MyBase.New(initial_capacity)
        End Sub
        ''' <summary>
        ''' A new ContainerST1 starts with one slot instead of the base two.
        ''' </summary>
        Protected Overrides Function _default_capacity() As UInt32
            Return 1
        End Function
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Dim bc As ContainerST1(Of T) = _ShallowCopy(Of ContainerST1(Of T))()
            Return bc
        End Function
    End Class
End Namespace
