''' <summary>
''' An occupant that covers two slots and is drawn two standard units long. It declares its own
''' private width constant of 2, which hides the base constant inside this class. It adds no
''' serialized state beyond StandardOccupant.
''' </summary>
<Serializable()>
Public Class WiderOccupant
    Inherits StandardOccupant
    Implements Runtime.Serialization.ISerializable
    '_______________________________________________________________________________-
    Private Const __standard_width As Integer = 2
    '_______________________________________________________________________________-

    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub


    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Sub New(_cp As WiderOccupant)
        MyBase.New(_cp)
    End Sub

    Public Overrides ReadOnly Property _slots_required As UInteger
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' Returns the class's own constant of 2, not the base value of 1, so the drawn length matches
    ''' the two slots reported by _slots_required.
    ''' </summary>
    Protected Overrides Function _standard_length() As Integer
        Return __standard_width
    End Function

    Public Overrides Function _clone() As Object
        Return New WiderOccupant(Me)
    End Function
End Class
