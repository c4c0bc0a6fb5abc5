' The partial class subscribes to the feeder's reposition events, sizes the layout from a circuit
' container, and applies a transformation matrix to the layout's figures. Reorientation collects
' untethered figures and asks _reorientation for candidate figures. It moves each eligible
' candidate once, then moves the Internal shape and switchboard supply internals that were not
' among the candidates, and finally calls _post_reorientation.
Option Strict Off
Option Explicit On
Option Infer On

Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts.UndoImpl
Imports PelmeRa.VDFTypes

Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Imports Wintellect.PowerCollections

Namespace Layouts

    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

#Region "connect/disconnect events"
        ''' <summary>
        ''' Base handlers are connected first, and the Repositioned subscription is added on top.
        ''' _disconnect_handlers removes the same handler, since adding it twice would make the
        ''' handler run twice per event.
        ''' </summary>
        Public Overrides Sub _connect_handlers()
            MyBase._connect_handlers()
            AddHandler DirectCast(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub

        Public Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler DirectCast(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub


        ''' <summary>
        ''' This only delegates to the base Dispose and does no extra cleanup.
        ''' </summary>
        Public Overrides Sub Dispose()
            MyBase.Dispose()
        End Sub
#End Region

#Region "Change of Phase Parts"

#End Region

#Region "Creation of frame of circuits"

        ''' <summary>
        ''' The container's Length is passed straight to Resize.
        ''' </summary>
        Protected Overridable Sub CaptureDimensions(_from_container As BasicContainer(Of CircuitOM))
            Me.Resize(_from_container.Length)
        End Sub

#End Region

#Region "Reorientation"


        Public Overrides Sub ReorientateFigures(M As Matrix, reappply_receiver As Boolean)
            Dim _entities As New List(Of vdFigure)
            Dim _untethered As New List(Of vdFigure)

            ' Fills _untethered with figures that must not move; every later transform checks this
            ' list.
            _untethered_entities(_untethered)

            _reorientation(M, _entities)
            Dim Entities As New List(Of vdFigure)
            For Each Ent As vdFigure In _entities
                ' A figure moves only if it is on this layout's layer, is not untethered and has
                ' not been seen yet. Entities stops duplicates in _entities from being transformed
                ' twice.
                If Ent.Layer Is Me.Layer(False) _
                    AndAlso Not _untethered.Contains(Ent) AndAlso Not Entities.Contains(Ent) Then
                    Entities.Add(Ent)
                    Ent.Transformby(M)
                    If reappply_receiver AndAlso TypeOf Ent Is CustomFeeder Then
                        With DirectCast(Ent, CustomFeeder)
                            ' When reappply_receiver is set, a CustomFeeder with a ref rebuilds
                            ' its circuit's labels after it moves.
                            If .ref IsNot Nothing Then CType(.ref._group, CircuitOM)._recreate_db_labels()
                        End With
                    End If
                    If TypeOf Ent Is VDFTypes.LeveledFeeder Then
                        ' Lower levels move with their leveled feeder, without the layer or
                        ' untethered checks.
                        Dim lst As List(Of LowerLeveledFeeder) = CType(DirectCast(Ent, VDFTypes.LeveledFeeder).ref.Group, LeveledOM).LowerLevels
                        If lst IsNot Nothing Then
                            For Each subject In lst
                                subject.Transformby(M)
                            Next
                        End If
                    End If
                End If
            Next
            Dim _local As New List(Of BaseShape)

            ' Internal is queued only if the main loop did not already move it; its lower levels
            ' are queued with it.
            If Not Entities.Contains(Internal) Then
                _local.Add(Internal)
                If TypeOf Internal Is VDFTypes.LeveledFeeder Then
                    For Each leveled_item As LowerLeveledFeeder In Internal.ref.Group.LowerLevels
                        _local.Add(leveled_item)
                    Next
                End If
            End If
            ' For a switchboard, the internals of single-source supplies are queued as well.
            Dim swb As SwitchBoardOM = TryCast(Me, SwitchBoardOM)
            If swb IsNot Nothing Then
                For Each supply_ As CircuitOM In swb.Supplies
                    If TypeOf supply_ Is SingleSourceOM AndAlso Not Entities.Contains(supply_.Internal) Then
                        _local.Add(supply_.Internal)
                    End If
                Next
            End If
            For Each local_item In _local
                If local_item.Layer Is Me.Layer(False) _
                    AndAlso Not _untethered.Contains(local_item) _
                    AndAlso Not _entities.Contains(local_item) Then
                    local_item.Transformby(M)
                End If
            Next
            _post_reorientation(M)
        End Sub
#End Region

        ''' <summary>
        ''' Picks the alternative direction: Top and Bottom map to _right, Right and Left to _top,
        ''' and any other type does nothing.
        ''' </summary>
        Protected Sub _DependentReceiverAlternative(_r As Algo.Relative)
            Select Case _r.GetType()
                Case GetType(Algo.Top)
                    MyBase.LayoutDependentReceiver(Algo._right)
                Case GetType(Algo.Right)
                    MyBase.LayoutDependentReceiver(Algo._top)
                Case GetType(Algo.Bottom)
                    MyBase.LayoutDependentReceiver(Algo._right)
                Case GetType(Algo.Left)
                    MyBase.LayoutDependentReceiver(Algo._top)
            End Select
        End Sub
    End Class

End Namespace
