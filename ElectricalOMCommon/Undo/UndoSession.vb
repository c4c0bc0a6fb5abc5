' Keeps a single flat undo history in which each IUndoRedo action is its own undo level, held on
' an undo stack and a redo stack. Undo and Redo move one action between the stacks and return the
' session's _needs_update_calc flag, not anything the action reports. Unlike the step-based
' history, it does not use the busy flag or the action counter.
Imports ElectricalOMCommon.Undo

Namespace Undo
    Public Class UndoSession : Inherits BasicUndoHistory : Implements IEnumerable

        Public _Description As String

        Protected _UndoActions As New Stack(Of IUndoRedo)

        Protected _RedoActions As New Stack(Of IUndoRedo)

        Public _needs_update_calc As Boolean
        Public Sub New(desc As String, needs_update_calc As Boolean)
            _Description = desc
            _needs_update_calc = needs_update_calc
        End Sub
        Public Overrides Sub AddUndoItem(UndoAction As IUndoRedo)

            ' Actions are recorded only while BeginUndo has opened a transaction, and each new
            ' action empties the redo stack.
            If Me._transaction = True Then
                Me._UndoActions.Push(UndoAction)
                Me._RedoActions.Clear()
            End If
        End Sub

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _UndoActions.GetEnumerator
        End Function
        Public Function GetRedoEnumerator() As System.Collections.IEnumerator
            Return _RedoActions.GetEnumerator
        End Function


        ''' <summary>
        ''' Recreates the undo actions from a list.
        ''' </summary>
        Public Sub _recreate_undo_actions_from_list(_list As List(Of IUndoRedo))
            ' Items are pushed in list order, so the last item in the list is undone first. A list
            ' built by enumerating this session comes out newest first, so feeding it back here
            ' reverses the order.
            _UndoActions.Clear()
            For Each item As IUndoRedo In _list
                _UndoActions.Push(item)
            Next
        End Sub

        Public ReadOnly Property UndoActionsCount As UInteger
            Get

                Return _UndoActions.Count
            End Get
        End Property

        Public ReadOnly Property RedoActionsCount As UInteger
            Get

                Return _RedoActions.Count
            End Get
        End Property
        Public Overrides Function Undo() As Boolean
            If Me._UndoActions.Count > 0 Then

                ' The cast requires each stored action to derive from BaseUndoAction. The action's
                ' own Boolean result is ignored.
                Dim _ur As BaseUndoAction = CType(Me._UndoActions.Pop, BaseUndoAction)
                _ur.Undo()
                Me._RedoActions.Push(_ur)
                Return _needs_update_calc
            End If
            Return False
        End Function

        Public Overrides Function Redo() As Boolean
            If Me._RedoActions.Count > 0 Then

                Dim _ur As BaseUndoAction = CType(Me._RedoActions.Pop, BaseUndoAction)
                _ur.Redo()
                Me._UndoActions.Push(_ur)
                Return _needs_update_calc
            End If
            Return False
        End Function

        Public Overrides ReadOnly Property HasUndo As Boolean

            Get
                Return Me._UndoActions.Count > 0
            End Get
        End Property
        Public Overrides ReadOnly Property HasRedo As Boolean

            Get
                Return Me._RedoActions.Count > 0
            End Get
        End Property

    End Class


End Namespace
