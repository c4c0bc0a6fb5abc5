' Wraps LinkedList(Of T) with a runtime-only _prepared flag and a Deserialized event.
' Serialization is handed to LinkedList. The flag becomes True on construction, while
' deserializing, and again after the list has been rebuilt, when subscribers are notified.
Imports MiviTro.Geometry
Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices

Namespace VDFTypes
    <Serializable()> Public Class ExtendedLinkedList(Of T)
        Inherits LinkedList(Of T)
        Implements ISerializable
        <NonSerialized()>
        Public _prepared As Boolean

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
            MyBase.New()
            _prepared = True
        End Sub

        <OnDeserializing()>
        Public Sub _on_deserializing_callback(context As StreamingContext)
            _prepared = True
        End Sub

        Public Delegate Sub DeserializedEventHandler(obj As ExtendedLinkedList(Of T))
        Public Overrides Sub OnDeserialization(sender As Object)
            ' The base class rebuilds the nodes first, so Deserialized handlers receive a
            ' populated list.
            MyBase.OnDeserialization(sender)
            _prepared = True
            RaiseEvent Deserialized(Me)
        End Sub
        <NonSerialized()>
        Public Event Deserialized As DeserializedEventHandler

    End Class
End Namespace
