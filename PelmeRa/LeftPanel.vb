' The left-hand part of a bus-bar panel adds no state of its own. It differs from its base only in
' the placement rotation: occupants are turned by -π/2 about Z.
Imports MiviTro.Geometry

<Serializable()>
Public Class LeftPanel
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

    Sub New(_cp As LeftPanel)
        MyBase.New(_cp)
    End Sub

    Sub New(_busbar_panel As BusBarPanel)
        MyBase.New(_busbar_panel)
    End Sub

    Public Overrides Function _clone() As Object
        Return New LeftPanel(Me)
    End Function
    Public Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim _old_panel As LeftPanel = _cp
    End Sub

    ''' <summary>
    ''' Applied by _correct_orientation_for_placement after the occupant's own matrix has been
    ''' cancelled; RightPanel uses the opposite angle, +π/2.
    ''' </summary>
    Protected Overrides Function _standard_transform_matrix() As MiviTro.Geometry.Matrix
        Dim _rotm_z As New Matrix
        _rotm_z.RotateZMatrix(-Math.PI / 2)
        Return _rotm_z
    End Function

End Class
