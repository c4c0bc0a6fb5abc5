Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports System.Linq.Expressions

Namespace Groups
    <Serializable> Partial Public MustInherit Class BasicContainer(Of T As {Class, CircuitOM})
        Implements IEnumerable(Of T)
#Region "Events"
        ''' <summary>
        ''' Slot count for a parameterless constructor. Subclasses override it; ContainerST1 uses 1.
        ''' </summary>
        Protected Overridable Function _default_capacity() As UInt32
            Return 2
        End Function
        ''' <summary>
        ''' Only this overload honours _suppress_event. Calling the two-argument overload raises
        ''' Resized regardless.
        ''' </summary>
        Protected Overridable Sub _raise_resized(u As UInt32)
            If Not _suppress_event Then _raise_resized(u, Me)
        End Sub
        Protected Overridable Sub _raise_resized(u As UInt32, _container As BasicContainer(Of T))
            RaiseEvent Resized(u, _container)
        End Sub
        ''' <summary>
        ''' Removed and Added are never suppressed.
        ''' </summary>
        Protected Overridable Sub _raise_remove(u As UInt32, item As T)
            RaiseEvent Removed(u, item, Me)
        End Sub
        Protected Overridable Sub _raise_remove(u As UInt32, item As T, _container As BasicContainer(Of T))
            RaiseEvent Removed(u, item, _container)
        End Sub
        Protected Overridable Sub _raise_add(u As UInt32, item As T)
            RaiseEvent Added(u, item, Me)
        End Sub
        Protected Overridable Sub _raise_add(u As UInt32, item As T, _container As BasicContainer(Of T))
            RaiseEvent Added(u, item, _container)
        End Sub
        Protected Overridable Sub _raise_length_changing(u As UInt32)
            RaiseEvent LengthChanging(u)
        End Sub

#End Region
    End Class
End Namespace
