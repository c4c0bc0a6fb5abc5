' Shows and refreshes arc flash labels on board feeder shapes in the schematic. ShowBoardArcLabel
' adds a label for one board when _board_shows_arc_label allows it and none is shown yet.
' PlaceBoardArcLabels updates shown labels and redraws once if any changed. Two helpers read a
' shape's label signature and shown state. Both public methods swallow any exception.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.VDFTypes

Partial Public Class main
    Inherits Form
    Implements IUndoRedo, IUndoHistoryOwner

    Private Shared ReadOnly _scheme_images As New Dictionary(Of String, List(Of KeyValuePair(Of String, Bitmap)))

    Private Shared ReadOnly _undo_step_plumbing As New HashSet(Of String) From {
        "_note_undo_step_opener", "BeginUndo", "_NeedsBeginUndoHandler",
        "_NeedsBeginUndoSpanningEventsHandler", "_RaiseNeedsBeginUndo",
        "_RaiseNeedsBeginUndoSpanningEvents", "Invoke", "StartApplyMeasurements",
        "MEOM_BeginSync"}

    Public Sub ShowBoardArcLabel(d As db)
        Try
            ' A null board, a null Tag, or a board that _board_shows_arc_label rejects leaves the
            ' schematic unchanged.
            If d Is Nothing OrElse d.Tag Is Nothing OrElse Not _board_shows_arc_label(d) Then
                Return
            End If
            Dim feeder As CustomFeeder = TryCast(d.Tag.Internal, CustomFeeder)
            ' Returning when a label is already shown keeps repeated calls from adding a duplicate
            ' label.
            If feeder Is Nothing OrElse feeder.ArcFlashLabelShown() Then
                Return
            End If
            SetArcLabelDB(feeder, d.ArcCalcIsolator)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub PlaceBoardArcLabels()
        Dim changed As Boolean
        Try
            changed = False
            For Each item As db In MultiThreadDbs
                If item IsNot Nothing AndAlso item.Tag IsNot Nothing Then
                    Dim feeder As CustomFeeder = TryCast(item.Tag.Internal, CustomFeeder)
                    ' Only shown labels that were not moved are updated, so moved labels keep
                    ' their position.
                    If feeder IsNot Nothing AndAlso feeder.ArcFlashLabelShown() AndAlso Not feeder.ArcFlashLabelMoved Then
                        feeder.Update()
                        changed = True
                    End If
                End If
            Next
            ' Redraws once after the loop, and only when a label changed and a schematics control
            ' exists.
            If changed AndAlso _schematics_control IsNot Nothing Then
                _schematics_control.ActiveDoc.Redraw(True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function _board_arc_label_signature(figure As BaseShape) As String
        Dim signature As String
        Dim feeder As CustomFeeder = TryCast(figure, CustomFeeder)
        If feeder Is Nothing Then
            ' Shapes that are not feeders get an empty signature.
            signature = ""
        Else
            signature = feeder.ArcFlashLabelSignature()
        End If
        Return signature
    End Function

    Private Function _board_arc_label_shown(figure As BaseShape) As Boolean
        Dim feeder As CustomFeeder = TryCast(figure, CustomFeeder)
        Return feeder IsNot Nothing AndAlso feeder.ArcFlashLabelShown()
    End Function

End Class
