' Layer undo actions that swap state: each call puts the stored layer on the element and keeps the
' layer it replaced, so one method serves both Undo and Redo. For a CustomFeeder, the user figures
' are moved to the same layer. The leveled variant sets the layer through LeveledOM instead of on
' Internal.
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Namespace Elements
Friend Class LayerUndoAction
    Inherits BaseUndoAction
    Public _element As BaseOM
    Public _layer As vdLayer
    Public Sub New(element As BaseOM, ByVal layer As vdLayer)
        _element = element
        _layer = layer
    End Sub

    Protected Sub _apply_layer()

        ' Read before the assignment so it can be stored at the end; for example, an element on A
        ' with B stored ends on B with A stored, and the next call reverses it.
        Dim current_layer As vdLayer = _element.Layer

        _element.Internal.Layer = _layer

        If TypeOf _element.Internal Is CustomFeeder Then

            Dim _feeder As CustomFeeder = _element.Internal

            If _feeder.User_Figures IsNot Nothing Then

                For Each _figure As vdFigure In _feeder.User_Figures

                    _figure.Layer = _layer

                Next

            End If

        End If

        _layer = current_layer

    End Sub
    Public Overrides Function Undo() As Boolean
        _apply_layer()
    End Function
    Public Overrides Function Redo() As Boolean
        _apply_layer()
    End Function
End Class
Friend Class LeveledLayerUndoAction
    Inherits BaseUndoAction
    Public _element As BaseOM
    Public _layer As vdLayer
    Public Sub New(element As BaseOM, layer As vdLayer)
        Me._element = element
        Me._layer = layer
    End Sub

    Protected Sub _apply_layer()

        Dim current_layer = _element.Layer

        ' CType throws InvalidCastException if the element is not a LeveledOM.
        Dim _leveled = CType(_element, LeveledOM)

        _leveled._set_layer_for_undo_action(_layer)

        If TypeOf _element.Internal Is CustomFeeder Then

            Dim _feeder As CustomFeeder = _element.Internal

            If _feeder.User_Figures IsNot Nothing Then

                For Each _figure As vdFigure In _feeder.User_Figures

                    _figure.Layer = _layer

                Next

            End If

        End If

        _layer = current_layer

    End Sub
    Public Overrides Function Undo() As Boolean
        _apply_layer()
    End Function
    Public Overrides Function Redo() As Boolean
        _apply_layer()
    End Function
End Class
End Namespace
