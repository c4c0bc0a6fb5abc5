' Undo actions that restore figures, matrices or whole elements by swapping the current state with
' a stored one, so Undo and Redo call the same method. ReplaceUndoAction adds _object, which
' reports whether an action belongs to a given element. CompleteReplaceUndoAction marks full
' replacements, which FiguresUndoHistory treats as covering every narrower query in a session.
' Stored graphics and copies are flagged Deleted.
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMTypes.ElectricalElementTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Namespace Elements
Public MustInherit Class ReplaceUndoAction
    Inherits BaseUndoAction
    Protected Sub New()
    End Sub
    ''' <summary>
    ''' The implementations shown return True only for the exact instance the action was created
    ''' for.
    ''' </summary>
    Public MustOverride Function _object(_obj As BaseOM) As Boolean
End Class
Public MustInherit Class CompleteReplaceUndoAction
    Inherits ReplaceUndoAction

    Protected Sub New()
    End Sub

End Class

Friend Class UserFigureECSMatrixUndoAction
    Inherits BaseUndoAction

    Public _old As Matrix
    Protected _f As vdFigure

    Public Sub New(f As vdFigure)
        _f = f
        ' Cloned at construction, so the action records the matrix the figure had when the action
        ' was created.
        _old = _f.ECSMatrix.Clone()
    End Sub

    Private Sub _prepare_for_undo_redo()
    End Sub

    Private Sub _finish_undo_redo()
    End Sub
    Private Sub _apply_old_fields()

        Dim old_ecs = _f.ECSMatrix.Clone()
        ' Transforming by the inverse first removes the current matrix, then the stored one is
        ' applied; the matrix read above becomes the value for the next call.
        _f.TransformBy(_f.ECSMatrix.GetInvertion())
        _f.TransformBy(_old.Clone())
        _old = old_ecs

    End Sub

    Public Overrides Function Undo() As Boolean

        _apply_old_fields()

    End Function

    Public Overrides Function Redo() As Boolean

        _apply_old_fields()

    End Function
End Class
Friend Class ReplaceFigureUndoAction
    Inherits ReplaceUndoAction

    Public _original As CircuitOM
    Protected _graphic As BaseShape

    Protected Sub _create_copy_from_circuit(_circuit As CircuitOM)

        _graphic = _circuit.Internal.Clone()
        _graphic.Deleted = True

    End Sub

    Public Sub New(original As BaseOM)

        _original = original

        _create_copy_from_circuit(_original)

    End Sub

    Private Sub _prepare_for_undo_redo()
    End Sub

    Private Sub _finish_undo_redo()
        _original._update_shape_to_vdgroup()
    End Sub

    Private Sub _apply_old_fields()

        Dim old_graphic = Me._graphic

        ' The current shape is snapshotted before the stored one is installed, so the next call
        ' can swap back.
        _create_copy_from_circuit(_original)

        _original._replace_graphic(old_graphic)

        _original.Internal._check_for_block_labels_incl()

    End Sub

    Public Overrides Function Undo() As Boolean

        _apply_old_fields()

    End Function

    Public Overrides Function Redo() As Boolean

        _apply_old_fields()

    End Function
    Overrides Function _object(_obj As BaseOM) As Boolean

        If _obj Is _original Then Return True

        ' Nothing converts to False for the Boolean result.
        Return Nothing

    End Function
End Class

Friend Class ReplaceLeveledFigureUndoAction
    Inherits ReplaceUndoAction

    Public _original As LeveledOM
    Protected _graphic As BaseShape
    Protected _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)

    Protected Sub _create_copy_from_circuit(_circuit As CircuitOM)

        _graphic = _circuit.Internal.Clone()
        _graphic.Deleted = True

        ' The levels are cloned along with the main shape and each is flagged Deleted like it, so
        ' _replace_leveled_graphics restores both together.
        _levels = CType(_circuit, LeveledOM)._clone_levels()

        For Each level In _levels.Values

            level.Deleted = True

        Next

    End Sub

    ''' <summary>
    ''' The argument must be a CircuitOM that is also a LeveledOM, because it is stored as LeveledOM
    ''' and cast to CircuitOM here.
    ''' </summary>
    Public Sub New(original As BaseOM)

        _original = original

        _create_copy_from_circuit(CType(_original, CircuitOM))

    End Sub

    Private Sub _prepare_for_undo_redo()
    End Sub

    Private Sub _finish_undo_redo()

        _original._update_leveled_shapes_to_vdgroup(_levels)

    End Sub

    Private Sub _apply_old_fields()

        Dim old_graphic = Me._graphic
        Dim old_levels = Me._levels

        _create_copy_from_circuit(_original)

        _original._replace_leveled_graphics(old_graphic, old_levels)

        _original._check_levels_for_block_labels_incl()

    End Sub

    Public Overrides Function Undo() As Boolean

        _apply_old_fields()

    End Function

    Public Overrides Function Redo() As Boolean

        _apply_old_fields()

    End Function
    Public Overrides Function _object(_obj As BaseOM) As Boolean

        If _obj Is _original Then Return True

        Return Nothing

    End Function
End Class


Friend Class BasicElementReplaceUndoAction
    Inherits CompleteReplaceUndoAction

    Public _copy As BaseOM
    Public _original As BaseOM

    Sub New(original As BaseOM, copy As BaseOM)
        _original = original
        _copy = copy
    End Sub

    Private Sub _prepare_for_undo_redo()

        _original._prepare_for_undo_redo()

    End Sub
    Private Sub _finish_undo_redo()

        _original._finish_undo_redo()

    End Sub

    Private Sub _apply_old_fields()

        Dim old_copy As BaseOM = _copy

        ' Prepare runs before the copy and the mirror, and finish runs after, so together they
        ' bracket the swap of fields from the stored copy into the original.
        _prepare_for_undo_redo()

        _copy = Functions._get_copy(_original)

        _original._mirror(old_copy)

        _finish_undo_redo()

    End Sub

    Public Overrides Function Undo() As Boolean

        _apply_old_fields()

    End Function

    Public Overrides Function Redo() As Boolean

        _apply_old_fields()

    End Function
    Public Overrides Function _object(_obj As BaseOM) As Boolean

        If _obj Is _original Then Return True

        Return Nothing

    End Function
End Class
End Namespace
