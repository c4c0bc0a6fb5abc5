' Defines an EmptyDevice subtype that marks itself external. Each constructor that builds a fresh
' instance sets _external to True after the base constructor runs. Clone goes through the copy
' constructor.
Namespace VDFTypes

    <Serializable()> _
    Public Class EmptyDeviceSupplyPadding : Inherits EmptyDevice : Implements Runtime.Serialization.ISerializable


        Public Overloads Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Does not assign _external, so the deserialized instance keeps whatever the base
        ''' deserialization sets.
        ''' </summary>
        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
            MyBase.New()
            _external = True
        End Sub

        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
            _external = True
        End Sub

        Sub New(ByVal ext As Double)
            MyBase.New(ext)
            _external = True
        End Sub

        ''' <summary>
        ''' Unlike the other non-deserializing constructors, this one does not assign _external, so
        ''' the flag is left as the base copy constructor leaves it.
        ''' </summary>
        Public Sub New(ByVal cp As EmptyDevice)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New EmptyDeviceSupplyPadding(Me)
        End Function

    End Class

End Namespace
