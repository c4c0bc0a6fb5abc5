' The right-hand part of a bus-bar panel turns placed occupants by +π/2 about Z. It also mirrors
' slot numbers, so that slot 0 lands at the far end of the slot array.
Imports MiviTro.Geometry

<Serializable()>
Public Class RightPanel
    Inherits BusBarPanelPart
    Implements Runtime.Serialization.ISerializable

    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Sub New(_cp As RightPanel)
        MyBase.New(_cp)
    End Sub

    Sub New(_busbar_panel As BusBarPanel)
        MyBase.New(_busbar_panel)
    End Sub

    Public Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim _old_panel As RightPanel = _cp
    End Sub

    Public Overrides Function _clone() As Object
        Return New RightPanel(Me)
    End Function

    ''' <summary>
    ''' Same placement path as LeftPanel, but with the sign of the angle reversed.
    ''' </summary>
    Protected Overrides Function _standard_transform_matrix() As MiviTro.Geometry.Matrix
        Dim _rotm_z As New Matrix
        _rotm_z.RotateZMatrix(Math.PI / 2)
        Return _rotm_z
    End Function

    ''' <summary>
    ''' Maps a slot to its mirror image so that the occupant's whole span stays inside the panel.
    ''' With 10 slots and a three-slot occupant, slot 0 gives 10-1-0-2 = 7 (covering 7 to 9), and
    ''' slot 7 gives 0. If slot plus width exceeds the total, the result is negative and cannot be
    ''' returned as UInteger.
    ''' </summary>
    Protected Overrides Function _slot_correction_for_orientation(_occupant As StandardOccupant, _slot As UInteger) As UInteger
        Dim _total_slots As Integer = _slots.Length
        Dim _slots_required As UInteger = _occupant._slots_required
        Return _total_slots - 1 - _slot - (_slots_required - 1)
    End Function
End Class
