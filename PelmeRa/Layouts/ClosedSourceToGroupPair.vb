' Binds ExtendedSourceToGroupPair to Elements.FeederPair for a container that must be both a
' BasicContainer of CircuitOM and a _ContainerPair. Every constructor and the serializer hand
' straight to the base, so all state lives there.
Imports System.Drawing.Drawing2D
Imports PelmeRa.Elements
Imports PelmeRa.Groups

Namespace Layouts

Partial Public Class ClosedSourceToGroupPair(Of ContainerType As {BasicContainer(Of Primitives.CircuitOM), Groups._ContainerPair, New})
    Inherits ExtendedSourceToGroupPair(Of Elements.FeederPair, ContainerType)


    '************************************* Costructors *************************************************
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        ' No fields are added here, so the serialized data is exactly the base's.
        MyBase.GetObjectData(info, context)

    End Sub
    Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)

    End Sub

    Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
        MyBase.New(source_kind, T1)

    End Sub


    Public Sub New(ByVal cp As ClosedSourceToGroupPair(Of ContainerType))
        MyBase.New(cp)

    End Sub

    ''' <summary>
    ''' This copy form lets the caller choose how the copy is initialized.
    ''' </summary>
    Public Sub New(ByVal cp As ClosedSourceToGroupPair(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)

    End Sub


End Class
End Namespace
