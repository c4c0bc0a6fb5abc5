Imports PelmeRa.Primitives

Namespace Groups
    ''' <summary>
    ''' Basic Container class for Circuit classes
    ''' </summary>
    Partial Public MustInherit Class BasicContainer(Of T As {Class, CircuitOM})
        Implements IEnumerable(Of T)

        ''' <summary>
        ''' Event RasieResized
        ''' </summary>
        Protected Overridable Sub _raise_resized(u As UInteger)
            ' Only this overload checks _suppress_event; calling the two-argument form directly
            ' raises Resized even while events are suppressed.
            If _suppress_event = True Then Exit Sub
            _raise_resized(u, Me)
        End Sub

        ''' <summary>
        ''' Event raise Resized
        ''' </summary>
        ''' <param name="u">Value of Available space of the basic container </param>
        Protected Overridable Sub _raise_resized(u As UInteger, ByVal _container As BasicContainer(Of T))
            RaiseEvent Resized(u, _container)
        End Sub

        ''' <summary>
        ''' Event rise remove
        ''' </summary>
        ''' <param name="u">Value of Available space of the basic container internal collection</param>
        ''' <param name="item">Item removed form basic container</param>
        Protected Overridable Sub _raise_remove(u As UInteger, ByVal item As T)
            RaiseEvent Removed(u, item, Me)
        End Sub

        ''' <summary>
        ''' This form lets the caller name a container other than Me as the sender of Removed.
        ''' </summary>
        Protected Overridable Sub _raise_remove(u As UInteger, ByVal item As T, ByVal _container As BasicContainer(Of T))
            RaiseEvent Removed(u, item, _container)
        End Sub

        Protected Overridable Sub _raise_add(u As UInteger, ByVal item As T)
            RaiseEvent Added(u, item, Me)
        End Sub

        ''' <summary>
        ''' This form lets the caller name a container other than Me as the sender of Added.
        ''' </summary>
        Protected Overridable Sub _raise_add(u As UInteger, ByVal item As T, ByVal _container As BasicContainer(Of T))
            RaiseEvent Added(u, item, _container)
        End Sub
    End Class
End Namespace
