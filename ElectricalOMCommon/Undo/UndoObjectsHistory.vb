' Keeps undo history as a stack of steps, each step gathering the IUndoRedo items added after
' BeginUndo. An undo takes two calls: _prepare_objects_undo pops the top step into _objects and
' collects its items that have a replacement, then Undo replays _objects and moves the step onto
' the redo stack. Redo mirrors this using the other stack. Starting a new step discards the redo
' stack. Undo and Redo return True when the step, or any replayed item, asks for calculations to
' be updated.
Namespace Undo
    Public Class UndoObjectsHistory : Inherits BasicUndoHistory
        Private _undo_objects As New Stack(Of UndoObjects)
        Private _redo_objects As New Stack(Of UndoObjects)
        Public _recent_objects As List(Of IUndoRedo)
        Public _objects As UndoObjects
        Public Sub ClearAll()
            ' Owners are compared by reference, so each one is told to drop its history only once,
            ' even if it appears in several steps or in the step now in _objects.
            Dim _owners As New HashSet(Of IUndoHistoryOwner)(ReferenceEqualityComparer.Instance)
            For Each _lists As Stack(Of UndoObjects) In {_undo_objects, _redo_objects}
                For Each _step As UndoObjects In _lists
                    _add_owners(_step, _owners)
                Next
            Next
            _add_owners(_objects, _owners)
            For Each _owner As IUndoHistoryOwner In _owners
                _owner._clear_undo_history()
            Next
            _undo_objects.Clear()
            _redo_objects.Clear()
            ' With _objects set to Nothing, an Undo or Redo called without a new prepare replays
            ' nothing and returns False.
            _objects = Nothing
            If _recent_objects IsNot Nothing Then
                _recent_objects.Clear()
            End If
            _recent_objects = Nothing
        End Sub
        Private Shared Sub _add_owners(_step As UndoObjects, _owners As HashSet(Of IUndoHistoryOwner))
            If _step IsNot Nothing Then
                For Each _object As IUndoRedo In _step
                    Dim _owner As IUndoHistoryOwner = TryCast(_object, IUndoHistoryOwner)
                    If _owner IsNot Nothing Then
                        _owners.Add(_owner)
                    End If
                Next
            End If
        End Sub
        Public Overrides Sub AddUndoItem(_object As IUndoRedo)
            ' Items are kept only while a transaction is open and a step exists, and they go into
            ' whichever step is on top. Anything added outside that is dropped.
            If _transaction AndAlso _undo_objects.Count > 0 Then
                Dim _step As UndoObjects = _undo_objects.Peek
                _step._include_object(_object)
            End If
        End Sub

        Public Sub _mark_step_recalculates_all_supplies()
            ' Ignored while a step is replaying, so actions run by Undo or Redo cannot flag the
            ' step on top of the stack.
            If Not _doing_something AndAlso _undo_objects.Count <> 0 Then
                Dim _step As UndoObjects = _undo_objects.Peek
                _step._recalculates_all_supplies = True
            End If
        End Sub

        Public Sub _mark_step_needs_update_calcs()
            If Not _doing_something AndAlso _undo_objects.Count <> 0 Then
                Dim _step As UndoObjects = _undo_objects.Peek
                _step._mark_needs_update_calcs()
            End If
        End Sub

        Public ReadOnly Property _step_done_recalculates_all_supplies As Boolean
            Get
                ' Reads the step most recently prepared for undo or redo, not the top of the undo
                ' stack.
                Return _objects IsNot Nothing AndAlso _objects._recalculates_all_supplies
            End Get
        End Property

        Public Overrides Sub _begin_undo_preparations()
            Try
                ' If the increment throws, as an overflow at ULong.MaxValue does under checked
                ' arithmetic, the counter restarts at 0.
                _session_id += CType(1, ULong)
            Catch ex As Exception
                _session_id = 0

            End Try

        End Sub

        Public Overrides Sub _actions_preparations()
            Try
                ' Each Undo or Redo call takes a new action number, which the replayed items then
                ' receive through _update_actions_id_for_undo or _update_actions_id_for_redo.
                _actions_id += CType(1, ULong)
            Catch ex As Exception
                _actions_id = 0

            End Try
        End Sub

        Public Overrides Sub BeginUndo(Optional _description As String = "", Optional _needs_update_calc As Boolean = False)
            MyBase.BeginUndo(_description, _needs_update_calc)
            ' A new step makes earlier redo steps unreachable, so they are discarded before the
            ' step is pushed.
            _redo_objects.Clear()
            _undo_objects.Push(New UndoObjects(_description, _needs_update_calc))
        End Sub

        Public Overrides Sub EndUndo()
            MyBase.EndUndo()
        End Sub

        Public Overrides ReadOnly Property HasUndo As Boolean
            Get
                Return _undo_objects.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property HasRedo As Boolean
            Get
                Return _redo_objects.Count > 0
            End Get
        End Property

        Public ReadOnly Property NextUndoDescription As String
            Get
                If _undo_objects.Count > 0 Then
                    Return _undo_objects.Peek.Description
                Else
                    Return ""
                End If
            End Get
        End Property

        Public ReadOnly Property NextRedoDescription As String
            Get
                If _redo_objects.Count > 0 Then
                    Return _redo_objects.Peek.Description
                Else
                    Return ""
                End If
            End Get
        End Property

        Public Function _prepare_objects_redo() As UndoObjects
            ' Stack.Pop throws on an empty stack, so check HasRedo first. The step stays in
            ' _objects until Redo replays it. Items with a replacement redo are flagged _is_recent
            ' and listed in _recent_objects for the caller.
            _objects = _redo_objects.Pop
            _recent_objects = New List(Of IUndoRedo)
            If _objects IsNot Nothing Then
                For Each _object In _objects
                    If _object._has_replacement_redo Then
                        _object._is_recent = True
                        _recent_objects.Add(_object)
                    End If
                Next
            End If
            Return _objects
        End Function

        Public Function _prepare_objects_undo() As UndoObjects
            ' Same contract as the redo preparation: check HasUndo first, because Pop throws on an
            ' empty stack.
            _objects = _undo_objects.Pop
            _recent_objects = New List(Of IUndoRedo)
            If _objects IsNot Nothing Then
                If _objects IsNot Nothing Then
                    For Each _object In _objects
                        If _object._has_replacement_undo Then
                            _object._is_recent = True
                            _recent_objects.Add(_object)
                        End If
                    Next
                End If
            End If
            Return _objects
        End Function

        Public Overrides Function Redo() As Boolean
            MyBase.Redo()
            _begin_do()
            Dim _calcs As Boolean
            If _objects IsNot Nothing Then
                _calcs = _objects._needs_update_calcs
                ' A step enumerates its newest item first, so Reverse replays items in the order
                ' they were recorded, which is the opposite of Undo.
                For Each _object As IUndoRedo In _objects.Reverse()
                    _object._update_actions_id_for_redo(_actions_id)
                    ' Uses Or, not OrElse, so every item's Redo runs even after one of them has
                    ' returned True.
                    _calcs = _calcs Or _object.Redo()
                Next
                ' Pushing the step back onto the undo stack makes it undoable again, while
                ' _objects still refers to it.
                _undo_objects.Push(_objects)
            End If
            _finish_do()
            Return _calcs
        End Function

        Public Overrides Function Undo() As Boolean
            MyBase.Undo()
            _begin_do()
            Dim _calcs As Boolean
            If _objects IsNot Nothing Then
                _calcs = _objects._needs_update_calcs
                ' Newest item first, so later changes are undone before earlier ones.
                For Each _object As IUndoRedo In _objects
                    _object._update_actions_id_for_undo(_actions_id)
                    ' Uses Or, not OrElse, so no item's Undo is skipped.
                    _calcs = _calcs Or _object.Undo()
                Next
                _redo_objects.Push(_objects)
            End If
            _finish_do()
            Return _calcs
        End Function

        ''' <summary>
        ''' Represents one level of undo in 'Undo/Redo' history 
        ''' </summary>
        Public Class UndoObjects : Implements IEnumerable(Of IUndoRedo)
            ''' <summary>
            ''' Items are kept on a stack, so enumeration yields the most recently included item
            ''' first.
            ''' </summary>
            Private _stack As New Stack(Of IUndoRedo)
            Private _description As String
            Private _update_calcs As Boolean
            ''' <summary>
            ''' Set from outside by _mark_step_recalculates_all_supplies and read through
            ''' _step_done_recalculates_all_supplies.
            ''' </summary>
            Public _recalculates_all_supplies As Boolean
            Public ReadOnly Property _needs_update_calcs As Boolean
                Get
                    Return _update_calcs
                End Get
            End Property

            Public ReadOnly Property Description As String
                Get
                    Return _description
                End Get
            End Property

            Public Sub New(description As String, update_calcs As Boolean)
                _description = description
                _update_calcs = update_calcs
            End Sub

            ''' <summary>
            ''' Leaves Description as Nothing and _needs_update_calcs as False.
            ''' </summary>
            Public Sub New()
            End Sub

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return _stack.GetEnumerator
            End Function

            Public Function GetEnumeratorT() As IEnumerator(Of IUndoRedo) _
            Implements System.Collections.Generic.IEnumerable(Of IUndoRedo).GetEnumerator
                Return _stack.GetEnumerator
            End Function

            Public Sub _include_object(_object As IUndoRedo)
                _stack.Push(_object)
            End Sub

            Public Sub _mark_needs_update_calcs()
                _update_calcs = True
            End Sub

        End Class

    End Class

End Namespace
