' Subclass of Container whose Clone and ShallowCopy create ContainerST1 instances, so copies keep
' this type, while the clone filling and field copying come from Container.
Imports PelmeRa.Primitives

Namespace Groups
    
    Partial Public Class ContainerST1(Of T As {Class, CircuitOM})
        Inherits Container(Of T)

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cl As New ContainerST1(Of T)()
            MyBase._Clone(cl, root_container)
            Return DirectCast(cl, BasicContainer(Of T))
        End Function
        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return CType(Me._ShallowCopy(Of ContainerST1(Of T))(), ContainerST1(Of T))
        End Function
    End Class

End Namespace
