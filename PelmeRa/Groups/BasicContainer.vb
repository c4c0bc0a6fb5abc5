' Declares the generic abstract base for enumerable containers of CircuitOM reference types, with
' events for resizing, removal, addition and pending length changes. The events are NonSerialized,
' so their subscribers are not carried through serialization, and _suppress_event is a flag shared
' with derived code.
Imports PelmeRa.Primitives

Namespace Groups

    <Serializable>
    Partial Public MustInherit Class BasicContainer(Of T As {Class, CircuitOM})
        Implements IEnumerable(Of T)
        ' State used across this class's files and declared in none of them.
        Protected Friend _suppress_event As Boolean


        Protected Sub New() : End Sub
        Public Delegate Sub ResizedEventHandler(u As UInt32, _container As BasicContainer(Of T))
        <NonSerialized>
        Public Event Resized As ResizedEventHandler
        ''' <summary>
        ''' Derived containers override this to choose a different starting capacity.
        ''' </summary>
        Protected Overridable Function _default_capacity() As UInt32
            Return 2UI
        End Function
        Public Delegate Sub RemovedEventHandler(u As UInt32, item As T, _container As BasicContainer(Of T))
#Disable Warning CC0033 ' Dispose Fields
        <NonSerialized>
        Public Event Removed As RemovedEventHandler
#Enable Warning CC0033 ' Dispose Fields
        Public Delegate Sub AddedEventHandler(u As UInt32, item As T, _container As BasicContainer(Of T))
#Disable Warning CC0033 ' Dispose Fields
        <NonSerialized>
        Public Event Added As AddedEventHandler
#Enable Warning CC0033 ' Dispose Fields

        Public Delegate Sub LengthChangingEventHandler(u As UInt32)
#Disable Warning CC0033 ' Dispose Fields
        <NonSerialized>
        Public Event LengthChanging As LengthChangingEventHandler
#Enable Warning CC0033 ' Dispose Fields

        ''' <summary>
        ''' Visual Basic allows RaiseEvent only in the declaring class, so derived containers must
        ''' go through this hook to raise LengthChanging.
        ''' </summary>
        Protected Overridable Sub _raise_length_changing(u As UInt32)
            RaiseEvent LengthChanging(u)
        End Sub
    End Class

End Namespace
