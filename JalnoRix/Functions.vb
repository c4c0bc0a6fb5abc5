' Groups drawing edits on a plan's active document into one named undo step. Module fields hold
' whether a group is open and its name. Callers call with undo_start True before the edits and
' False after, so the closing call reuses the name stored by the opening one.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon


Imports System.Runtime
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports System.Runtime.InteropServices

Public Module Functions

#Region "variables"
    Public DOC_TO_PLAN As Dictionary(Of vdDocument, PlanDesign) = New Dictionary(Of vdDocument, PlanDesign)()
    Public _UnderSaveUndoAction As Boolean
    Public _undoStringGroup As String
#End Region


    Public Sub UnderSaveUndoAction(Plan As PlanDesign, undo_start As Boolean, Optional undoname As String = "")
        If undo_start = False Then
            Plan.ActiveDoc.UndoHistory.StoreUndoGroup(undo_start, _undoStringGroup)
            Plan._DrawingCommands.refreshUndoRedo()
            _UnderSaveUndoAction = undo_start
            Plan.OnActionGeneral = False
        Else
            _UnderSaveUndoAction = undo_start
            _undoStringGroup = undoname
            ' Before the group opens, the last recorded action is removed and the redo stack is
            ' emptied, so the new group starts from a fresh redo state.
            Plan.ActiveDoc.ActionRemoveLast(True)
            Plan.ActiveDoc.UndoHistory.ClearRedoStack()
            Plan.ActiveDoc.UndoHistory.StoreUndoGroup(undo_start, _undoStringGroup)
        End If
    End Sub

End Module
