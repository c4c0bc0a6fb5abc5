''' <summary>
''' An occupant that takes three consecutive slots and whose drawn length is three standard units.
''' It declares a phase field, but that field is not part of its serialized data. Labels, placement
''' and transforms all come from StandardOccupant.
''' </summary>
<Serializable()>
Public Class ThreePhaseOccupant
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

    Sub New(_cp As ThreePhaseOccupant)
        MyBase.New(_cp)
    End Sub

    Public Overrides ReadOnly Property _slots_required As UInteger
        Get
            Return 3
        End Get
    End Property

    ''' <summary>
    ''' Length follows the slot count, so this occupant is drawn three units long, against one unit
    ''' for StandardOccupant.
    ''' </summary>
    Protected Overrides Function _standard_length() As Integer
        Return _slots_required
    End Function

    Public Overrides Function _clone() As Object
        Return New ThreePhaseOccupant(Me)
    End Function
End Class
