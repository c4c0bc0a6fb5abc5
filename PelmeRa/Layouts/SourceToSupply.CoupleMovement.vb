' Passes state between a switchboard and its active neighbours on both sides. It unlinks plain
' side couplings and copies a movement flag to each neighbour. Both methods find the neighbours
' through _get_active_previous and _get_active_next, and they skip any side that has none.
Imports VDrawEvent = ElectricalOMCommon.Tree.vdrawEventArg
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports vdFigures = MiviTro.Professional.vdFigures
Imports vdPrimaries = MiviTro.Professional.vdPrimaries
Imports PelmeRa.Utilities.cblDictionary
Imports PelmeRa.Utilities.vdFigureReaction
Imports ElectricalOMCommon.GlobalData
Imports ElectricalOMCommon

Namespace Layouts
Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})

    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM

#Region "HANDLE MODIFICATION DATA RECEIVED FROM OVERHEADSIDE"

#Region "LAYOUT MANAGERS"


#End Region


#Region "FEEDER PADDINGS"


#End Region

#Region "COUPLED OPERATIONS FOR THE SWITCHBOARDS"


    ''' <summary>
    ''' Each side is checked on its own, so one neighbour can be unlinked while the other keeps its
    ''' link.
    ''' </summary>
    Protected Sub _remove_from_left_and_right()

#Region "LEFT AND RIGHT"

        'for the left and right delete also
        Dim _active_previous As SwitchBoardOM = _get_active_previous()
        Dim _active_next As SwitchBoardOM = _get_active_next()

        ' A neighbour is not unlinked when it is fed by this board or feeds it. Only plain side
        ' couplings are dropped here.
        If Not _active_previous Is Nothing AndAlso _active_previous.ActiveSupply IsNot Me Then
            If Not ActiveSupply Is _active_previous Then _active_previous._remove_next_switchboard(False)
        End If

        If Not _active_next Is Nothing AndAlso _active_next.ActiveSupply IsNot Me Then
            If Not ActiveSupply Is _active_next Then _active_next._remove_previous_switchboard()
        End If

#End Region

    End Sub

#End Region


#End Region


    ''' <summary>
    ''' Only the neighbours get the value. This board's own Movement is left unchanged.
    ''' </summary>
    Protected Sub _couple_movement(_movement As Boolean)

        Dim _previous As SwitchBoardOM = _get_active_previous()

        ' This comparison reads as IsNot Nothing, so a board with no active previous neighbour is
        ' skipped.
        If _previous Is Nothing = False Then

            _previous.Movement = _movement

        End If

        Dim _next As SwitchBoardOM = _get_active_next()

        If _next Is Nothing = False Then

            _next.Movement = _movement

        End If

    End Sub

End Class
End Namespace
