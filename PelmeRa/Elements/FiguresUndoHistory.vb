' Extends the undo history with queries that scan the active session, the undo actions or the redo
' actions for an action of a given type. Most queries return False on an empty undo stack. They
' then return True if the session holds any CompleteReplaceUndoAction, and only after that look
' for their own action type. The Functions helpers call the conductor queries before recording an
' action, so through them each conductor index gets at most one action of each kind per session,
' and none once a complete replacement is present.
Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Namespace Elements
Public Class FiguresUndoHistory
    Inherits UndoHistory
    ''' <summary>
    ''' Returns true if an action of type <typeparamref name="T" /> is present in the enumerated actions.
    ''' </summary>
    Public Shared Function _has_t_of_session(Of T As BaseUndoAction)(_stack_enumerator As IEnumerator) As Boolean
        ' Consumes the enumerator it is given and stops at the first item whose runtime type is T
        ' or derives from it; an enumerator already at its end yields False.
        While _stack_enumerator.MoveNext()

            Dim action As IUndoRedo = TryCast(_stack_enumerator.Current, T)
            If action IsNot Nothing Then
                Return True
            End If

        End While

        Return False

    End Function
    ''' <summary>
    ''' Returns true if an action of type <typeparamref name="T" /> is present in the active session
    ''' and the undo stack contains at least one action.
    ''' </summary>
    Public Function _has_t_of_session(Of T As BaseUndoAction)() As Boolean

        ' The stack check runs first, so an empty undo stack returns False without enumerating the
        ' session.
        Return _UndoStack.Count > 0 AndAlso _has_t_of_session(Of T)(_ActiveSession.GetEnumerator())

    End Function

    ''' <summary>
    ''' extends the base function so as to call the custom function
    ''' </summary>
    Overrides Function _has_replacement_redo() As Boolean

        ' CompleteReplaceUndoAction, ReplaceFigureUndoAction and ReplaceLeveledFigureUndoAction
        ' all derive from ReplaceUndoAction, so the first test matches any of them; each test
        ' makes its own call to _GetRedoActions because the scan advances the enumerator it
        ' receives.
        Return _RedoStack.Count > 0 AndAlso (_has_t_of_session(Of ReplaceUndoAction)(_GetRedoActions()) OrElse _has_t_of_session(Of Groups.VDGroupUndoAction)(_GetRedoActions()))

    End Function

    Overrides Function _has_replacement_undo() As Boolean
        Return _UndoStack.Count > 0 AndAlso (_has_t_of_session(Of ReplaceUndoAction)(_GetUndoActions()) OrElse _has_t_of_session(Of Groups.VDGroupUndoAction)(_GetUndoActions()))
    End Function

    Overridable Shadows Function _has_replacements() As Boolean
        Return _UndoStack.Count > 0 AndAlso _has_t_of_session(Of CompleteReplaceUndoAction)()
    End Function

    Function _has_graphic() As Boolean

        If _UndoStack.Count = 0 Then Return False

        ' A complete replacement in the session answers True here and in the sibling queries
        ' below, whatever narrower actions exist.
        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return _has_t_of_session(Of ReplaceFigureUndoAction)()

    End Function
    Function _has_leveled_graphic() As Boolean

        If _UndoStack.Count = 0 Then Return False

        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return _has_t_of_session(Of ReplaceLeveledFigureUndoAction)()

    End Function

    Function _has_ecs() As Boolean

        If _UndoStack.Count = 0 Then Return False

        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return _has_t_of_session(Of ECSMatrixUndoAction)()

    End Function
    Function _has_layer()

        If _UndoStack.Count = 0 Then Return False

        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return _has_t_of_session(Of LayerUndoAction)()

    End Function
    ''' <summary>
    ''' Matches on both type and _index, so an action for conductor 2 does not block recording one
    ''' for conductor 3; only the active session is scanned, even though the guard tests the undo
    ''' stack.
    ''' </summary>
    Protected Function _has_conductor_action(Of T As ConductorUndoAction)(_index As UInt32) As Boolean

        If _UndoStack.Count = 0 Then Return False

        For Each item In _ActiveSession

            Dim action = TryCast(item, T)

            If action IsNot Nothing AndAlso action._index = _index Then Return True

        Next

        Return False

    End Function
    Function _has_conductor_replace(_index As UInt32) As Boolean

        If _UndoStack.Count = 0 Then Return False

        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return Me._has_conductor_action(Of ConductorReplaceUndoAction)(_index)

    End Function

    Function _has_conductor_ecs_matrix(_index As UInt32) As Boolean

        If _UndoStack.Count = 0 Then Return False

        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return Me._has_conductor_action(Of ConductorECSMatrixUndoAction)(_index)

    End Function

    Function _has_conductor_layer(_index As UInt32) As Boolean

        If _UndoStack.Count = 0 Then Return False

        Dim has_replacements As Boolean = Me._has_replacements()

        If has_replacements Then Return has_replacements

        Return Me._has_conductor_action(Of ConductorLayerUndoAction)(_index)

    End Function

End Class
End Namespace
