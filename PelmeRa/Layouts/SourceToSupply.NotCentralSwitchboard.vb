' Demotes a switchboard from central and can carry that change along its chain of neighbours in
' one direction. The left and right entry points each demote this board, then recurse into the
' active neighbour on that side. The shared _making_not_central flag makes a nested demotion of
' the same board return at once.
Imports PelmeRa.Primitives, PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon, ElectricalOMCommon.Tree, MiviTro.Geometry
Imports System.Runtime.CompilerServices
Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                                 ContainerType As {BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.SwitchBoardOM, System.Runtime.Serialization.ISerializable
        Protected Overrides Function _exceptional_treatment_for_way(ByVal _circuit As CircuitOM) As Object
            'handle here anchored left and anchored right
            Return _circuit Is _get_active_next() Or _circuit Is _get_active_previous()
        End Function
        Public ReadOnly Property InternalThis As Object Implements SwitchBoardOM.InternalThis
            Get
                Return MyBase.Internal
            End Get
        End Property
        Public Sub _make_not_central_switchboard_right() Implements SwitchBoardOM._make_not_central_switchboard_right
            _check_undo()
            _make_not_central_switchboard()
            ' The active neighbour is looked up only when a link is stored, and it may still be
            ' Nothing, which ends the walk.
            If _next_switchboard._val IsNot Nothing Then
                Dim switchboard = _get_active_next()
                If switchboard IsNot Nothing Then
                    ' A neighbour coupled with no source stops the propagation, so boards beyond
                    ' it keep their central state.
                    If switchboard.CoupledNoSource = False Then
                        switchboard._make_not_central_switchboard_right()
                    End If
                End If
            End If
        End Sub
        Public Sub _make_not_central_switchboard_left() Implements SwitchBoardOM._make_not_central_switchboard_left
            _check_undo()
            _make_not_central_switchboard()
            If _previous_switchboard._val IsNot Nothing Then
                Dim switchboard = _get_active_previous()
                If switchboard IsNot Nothing Then
                    If switchboard.CoupledNoSource = False Then
                        switchboard._make_not_central_switchboard_left()
                    End If
                End If
            End If
        End Sub
        Public Sub _make_not_central_switchboard() Implements SwitchBoardOM._make_not_central_switchboard
            ' Skips the work if this board is already being demoted, for example when group
            ' removal calls back in.
            If _making_not_central Then
                Exit Sub
            End If
            _check_undo()
            ' The flag stays set until after group removal and the central flag update finish.
            _making_not_central = True
            _remove_from_other_vdgroups()
            _central_switchboard._val = False
            _making_not_central = False
        End Sub
    End Class
End Namespace
