Imports MiviTro.Geometry
Namespace Elements
    ''' <summary>
    ''' The ECS matrix of the conductor at _index of a circuit, put back the way ECSMatrixUndoAction
    ''' puts back an element's; each call swaps the stored and current matrices.
    ''' </summary>
    Friend Class ConductorECSMatrixUndoAction
        Inherits ConductorUndoAction
        Public _ecs_matrix As Matrix
        Public Sub New(circuit As Primitives.CircuitOM, index As UInteger, ecs_matrix As Matrix)
            MyBase.New(circuit, index)
            _ecs_matrix = ecs_matrix
        End Sub
        Protected Sub _apply_ecs_matrix()
            Dim _cond = Functions._retrieve_conductor(_circuit, _index)
            _cond.AddFigure()
            Dim current_matrix As Matrix = _cond.Internal.ECSMatrix.Clone()
            _cond.Internal.TransformBy(current_matrix.GetInvertion)
            _cond.Internal.TransformBy(_ecs_matrix)
            _ecs_matrix = current_matrix
            _cond.RemoveFigure()
        End Sub
        Public Overrides Function Undo() As Boolean
            _apply_ecs_matrix()
        End Function
        Public Overrides Function Redo() As Boolean
            _apply_ecs_matrix()
        End Function
    End Class
End Namespace
