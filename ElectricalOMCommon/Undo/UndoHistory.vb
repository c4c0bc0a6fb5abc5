' Keeps undo and redo as two stacks of UndoSession objects, each session grouping the items
' recorded between BeginUndo and EndUndo. BeginUndo pushes a fresh session and empties the redo
' stack, so any new edit drops redo history; AddUndoItem records into that session only while the
' inherited _transaction flag is true. Undo and Redo take two steps: _pop_undo or _pop_redo first
' moves the top session into _UndoSession or _RedoSession, then Undo or Redo runs it and, once its
' action count is zero, pushes it onto the opposite stack.
Imports System.Collections.Generic
Imports System.Threading
Imports System.Diagnostics

Namespace Undo
Public Class UndoHistory : Inherits BasicUndoHistory
    '---------------------------------------------------------
    'undo
    '---------------------------------------------------------
    Protected _UndoStack As New Stack(Of UndoSession)
    Protected _RedoStack As New Stack(Of UndoSession)
    ''' <summary>
    ''' The session that receives AddUndoItem items; it is set by BeginUndo and cleared by EndUndo.
    ''' </summary>
    Protected _ActiveSession As UndoSession
    ''' <summary>
    ''' The session taken off the undo stack by _pop_undo and awaiting Undo; it is Nothing when that
    ''' stack was empty.
    ''' </summary>
    Protected _UndoSession As UndoSession
    Protected _RedoSession As UndoSession
    Sub New()
        MyBase.New()
    End Sub
    '*****************************************************************************
    'Method: BeginUndo
    'Description: This Method starts an undo tracking session. 
    'This session records every undo info until you call endundo or undo() 
    'All redo info is removed when performing beginundo
    '******************************************************************************
    Public Overrides Sub BeginUndo(Optional ByVal Description As String = "", Optional ByVal need_update_calc As Boolean = False)
        MyBase.BeginUndo()
        _ActiveSession = New UndoSession(Description, need_update_calc)
        _ActiveSession.BeginUndo()
        ' The session is pushed before any item is added, so HasUndo becomes true even if EndUndo
        ' follows with an empty session.
        _UndoStack.Push(_ActiveSession)
        'remove all redo actions
        ClearRedo()
    End Sub
    '*****************************************************************************
    'Method: EndUndo
    'Description: This Method ends an undo tracking session.
    '******************************************************************************
    Public Overrides Sub EndUndo()
        MyBase.EndUndo()
        ' This guard lets EndUndo run with no open session, as ClearAll relies on.
        If _ActiveSession IsNot Nothing Then
            _ActiveSession.EndUndo()
            _ActiveSession = Nothing
        End If
    End Sub
    '*****************************************************************************
    'Method:AddUndoItem 
    'Description: This Method records undo info of objects managed in undo redo
    ' functionalty into the active session
    '******************************************************************************
    Public Overrides Sub AddUndoItem(ByVal _item As IUndoRedo)
        ' The item is dropped when _transaction is false; when it is true, BeginUndo must already
        ' have set _ActiveSession.
        If _transaction = True Then
            _ActiveSession.AddUndoItem(_item)
        End If
    End Sub

    ''' <summary>
    ''' Compiled in only for DEBUG builds. StackTrace(2) skips two frames, newlines become " &lt; ",
    ''' and the text is cut to 700 characters.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Shared Sub _trace_item_off_the_ui_thread(ByVal _item As IUndoRedo)
        If Thread.CurrentThread.IsBackground Then
            Dim trace_ As New StackTrace(2, False)
            Dim trace_str As String = trace_.ToString().Replace(vbCrLf, " < ")
            System.Diagnostics.Trace.WriteLine("Undo item off the UI thread: " & If(_item Is Nothing, "Nothing", _item.GetType().Name) & " @ " & trace_str.Substring(0, Math.Min(700, trace_str.Length)))
        End If
    End Sub

    Public Function _GetUndoActions() As System.Collections.IEnumerator
        ' Peek throws on an empty stack, so check HasUndo first; this reads the top of the stack,
        ' not _UndoSession.
        Return _UndoStack.Peek.GetEnumerator()
    End Function

    Public Function _GetRedoActions() As System.Collections.IEnumerator
        Return _RedoStack.Peek.GetRedoEnumerator()
    End Function
    Public Sub ClearRedo()
        ' Only the stack is cleared; a session already held in _RedoSession stays.
        _RedoStack.Clear()
    End Sub
    Public Sub ClearUndo()
        _UndoStack.Clear()
    End Sub
    Public Sub ClearAll()
        EndUndo()
        _UndoStack.Clear()
        _RedoStack.Clear()
        _UndoSession = Nothing
        _RedoSession = Nothing
    End Sub
    ''' <summary>
    ''' Call this before Undo; an empty stack leaves _UndoSession as Nothing, so Undo then returns
    ''' False.
    ''' </summary>
    Protected Overrides Sub _pop_undo()
        If _UndoStack.Count = 0 Then
            _UndoSession = Nothing
        Else
            _UndoSession = _UndoStack.Pop
        End If
    End Sub
    Protected Overrides Sub _pop_redo()
        If _RedoStack.Count = 0 Then
            _RedoSession = Nothing
        Else
            _RedoSession = _RedoStack.Pop
        End If
    End Sub
    Public Overridable Function _has_replacement_redo() As Boolean
        Return False
    End Function
    Public Overridable Function _has_replacement_undo() As Boolean
        Return False
    End Function
    Public Overrides Function Undo() As Boolean
        If _UndoSession Is Nothing Then
            Return False
        Else
            _doing_something = True
            Dim _result As Boolean
            ' If UndoActionsCount is 0 afterwards, the session moves to the redo stack; if it is 1
            ' or more, it stays in _UndoSession for another Undo call.
            _result = _UndoSession.Undo
            _doing_something = False
            If _UndoSession.UndoActionsCount = 0 Then
                _RedoStack.Push(_UndoSession)
                _UndoSession = Nothing
            End If
            Return _result
        End If
    End Function
    Public Overrides Function Redo() As Boolean
        If _RedoSession Is Nothing Then
            Return False
        Else
            _doing_something = True
            Dim _result As Boolean
            ' This mirrors Undo: only a session whose RedoActionsCount reaches 0 returns to the
            ' undo stack.
            _result = _RedoSession.Redo
            _doing_something = False
            If _RedoSession.RedoActionsCount = 0 Then
                _UndoStack.Push(_RedoSession)
                _RedoSession = Nothing
            End If
            Return _result
        End If
    End Function
    Public Overrides ReadOnly Property HasUndo() As Boolean
        Get
            ' This counts the stack alone, so a popped but unfinished session is not included.
            Return _UndoStack.Count > 0
        End Get
    End Property
    Public Overrides ReadOnly Property HasRedo() As Boolean
        Get
            Return _RedoStack.Count > 0
        End Get
    End Property
End Class
End Namespace
