''' <summary>
''' An occupant that takes exactly one slot, with its drawn length tied to that slot count. It
''' declares a phase field, but that field is not written by its serialization. Everything else,
''' including labels, comes from StandardOccupant.
''' </summary>
<Serializable()>
Public Class SinglePhaseOccupant
    Inherits StandardOccupant
    Implements Runtime.Serialization.ISerializable
    '_______________________________________________________________________________-
    'NOTE ALL PROTECTED
    Protected _ph As ElectricalOMCommon.Elements.Phase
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

    Sub New(_cp As SinglePhaseOccupant)
        MyBase.New(_cp)
    End Sub

    Public Overrides ReadOnly Property _slots_required As UInteger
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Length is tied to the slot count rather than to the base width constant, so one slot gives a
    ''' length of 1 standard unit.
    ''' </summary>
    Protected Overrides Function _standard_length() As Integer
        Return _slots_required
    End Function

    Public Overrides Function _clone() As Object
        Return New SinglePhaseOccupant(Me)
    End Function
End Class
