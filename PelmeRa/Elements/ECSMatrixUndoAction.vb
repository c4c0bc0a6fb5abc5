Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Namespace Elements
''' <summary>
''' Consists of an ecs matrix removal and its application.eg for figure replacements in a circuit
''' </summary>
Public Class ECSMatrixUndoAction
    Inherits BaseUndoAction
    Public _element As BaseOM
    Public _ecs_matrix As Matrix
    Public Sub New(element As BaseOM, ecs_matrix As Matrix)
        _element = element
        _ecs_matrix = ecs_matrix
    End Sub
    Protected Overridable Sub _apply_ecs_matrix()
        ' The transform runs between AddFigure and RemoveFigure; keep the pair balanced.
        _element.AddFigure()
        ' Cloned because this value becomes the stored matrix for the next call.
        Dim current_matrix As Matrix = _element.Internal.ECSMatrix.Clone()
        Dim inv_current_matrix = current_matrix.GetInvertion
        ' unapply the array copy local matrix
        _element.Internal.TransformBy(inv_current_matrix)
        ' After the inverse cancels the current matrix, the net ECS equals the stored matrix.
        _element.Internal.TransformBy(_ecs_matrix)
        ' switch between the undo and redo values
        _ecs_matrix = current_matrix
        _element.RemoveFigure()
    End Sub
    Public Overrides Function Undo() As Boolean
        _apply_ecs_matrix()
    End Function
    Public Overrides Function Redo() As Boolean
        _apply_ecs_matrix()
    End Function
End Class
End Namespace
