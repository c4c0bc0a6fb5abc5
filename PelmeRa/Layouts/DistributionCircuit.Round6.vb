Namespace Layouts
    Partial Public MustInherit Class DistributionCircuit(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})

        ''' <summary>
        ''' Resized event of a container: the layout takes the new length.
        ''' </summary>
        Protected Overridable Overloads Sub Resize(ByVal u As UInteger, ByVal _container As Groups.Container(Of Primitives.CircuitOM))
            Me.Resize(u)
        End Sub

    End Class
End Namespace
