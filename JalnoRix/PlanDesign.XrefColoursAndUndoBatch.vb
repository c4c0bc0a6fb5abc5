Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports CustomVDFObjects
Imports DevExpress.XtraNavBar.ViewInfo
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.UndoRedo
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Serialize

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl

    Implements IViewportHost


    ''' <summary>
    ''' Applies the xref colours to the first live insert of every
    ''' external-reference DXF_BLOCK_* block in the active document.
    ''' </summary>
    Public Sub EnsureXrefColours()
        If ActiveDoc Is Nothing Then Return
        Try
            For Each block As vdBlock In ActiveDoc.Blocks
                If block Is Nothing OrElse block.Deleted Then Continue For
                Dim blockName = block.Name
                If blockName Is Nothing OrElse Not blockName.StartsWith("DXF_BLOCK_") Then Continue For
                If block.ExternalReference Is Nothing Then Continue For

                Dim refs = block.GetReferenceObjects()
                If refs Is Nothing Then Continue For
                For Each r In refs
                    Dim insert = TryCast(r, vdInsert)
                    If insert Is Nothing OrElse insert.Deleted Then Continue For
                    XrefColours.Ensure(insert, insert Is _underXrefLayers)
                    ' Only the first live insert of each block is coloured.
                    Exit For
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub


    Friend Class CleanDrawingResult
        Public Duplicates As Integer
        Public Purged As Integer
        Public SharedFigures As Integer
        Public ReadOnly SharedPages As New List(Of String)
    End Class

End Class


''' <summary>
''' Observes undo store calls and batches the property changes that occur
''' while a grouped edit is in progress into a single undo record.
''' </summary>
Public NotInheritable Class UndoBatcher

    ''' <summary>
    ''' Descriptions of the undo groups whose property changes are batched.
    ''' </summary>
    Public Shared ReadOnly Groups As String() = New String() {
        "MOVE", "ROTATE", "SCALE", "MIRROR", "ERASE"
    }

    Private _capturing As Boolean
    Private _batch As UndoBatchRecord

    ''' <summary>
    ''' Gets the most recently created batch record or
    ''' <c>Nothing</c> if no batch was created.
    ''' </summary>
    Public ReadOnly Property LastBatch As UndoBatchRecord
        Get
            Return _batch
        End Get
    End Property


    ''' <summary>
    ''' Switches capturing on and off as a batched group starts and ends,
    ''' and while capturing adds each property change to the batch record
    ''' instead of letting it be stored on its own.
    ''' </summary>
    Public Sub StoreValue(ByVal doc As vdDocument, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object, ByRef Cancel As Boolean)
        If Cancel Then Return
        If isRedo Then Return
        If doc Is Nothing OrElse propObject Is Nothing Then Return

        Dim history = doc.UndoHistory
        ' Values set while an undo or redo is being replayed are not captured.
        If history Is Nothing OrElse history.IsInAction Then Return

        Dim group = TryCast(propObject, UndoGroup)
        If group IsNot Nothing Then
            If propName = "Group" AndAlso
               Array.IndexOf(Groups, group.Description) >= 0 AndAlso
               TypeOf value Is Boolean Then

                _capturing = CBool(value)
                ' Dropping the previous batch makes the first change of a new group create a fresh
                ' record. The batch is kept after the group ends, so LastBatch can still return
                ' it.
                If _capturing Then _batch = Nothing
            End If
            ' Group start and end markers are never cancelled, so they are still stored normally.
            Return
        End If

        If Not _capturing Then Return
        ' Skips the store of the batch record's own State, so the batch never captures itself.
        If TypeOf propObject Is UndoBatchRecord Then Return

        ' A Color property may arrive as an "A,R,G,B" string; turn it
        ' back into a Color instance.
        If TypeOf value Is String Then
            Dim pi = propObject.GetType().GetProperty(propName)
            If pi IsNot Nothing AndAlso pi.PropertyType Is GetType(Color) Then
                ' For example, "255,10,20,30" gives A=255, R=10, G=20, B=30.
                Dim parts = CStr(value).Split(","c)
                Dim aValue As Integer, rValue As Integer, gValue As Integer, bValue As Integer
                If parts.Length <> 4 OrElse
                   Not Integer.TryParse(parts(0), aValue) OrElse
                   Not Integer.TryParse(parts(1), rValue) OrElse
                   Not Integer.TryParse(parts(2), gValue) OrElse
                   Not Integer.TryParse(parts(3), bValue) Then
                    ' An unparseable colour string ends capturing for the rest of the group. This
                    ' change and the ones after it are then stored on their own.
                    _capturing = False
                    Return
                End If
                value = Color.FromArgb(aValue, rValue, gValue, bValue)
            End If
        End If

        ' Cloning keeps later changes to a mutable value from altering the recorded one.
        Dim pv As New PropertyValue(propObject, propName, UndoBatchRecord.CloneValue(value))

        If _batch Is Nothing Then
            _batch = New UndoBatchRecord(doc)
            ' Stored once per batch, with the live Items list instead of a copy, so changes added
            ' later still belong to this record. Reverse is True, so an undo replays the items
            ' last to first and the earliest recorded value of a property is applied last.
            history.Store(_batch, "State", New UndoBatchState(_batch.Items, True))
        End If

        _batch.Items.Add(pv)
        ' Cancelling keeps this change from also being stored on its own. The batch record replays
        ' it instead.
        Cancel = True
    End Sub

End Class

''' <summary>
''' Undo record whose <see cref="State"/> property snapshots and replays
''' the batched property values.
''' </summary>
Public NotInheritable Class UndoBatchRecord

    ''' <summary>
    ''' Property values recorded for the batch.
    ''' </summary>
    Friend ReadOnly Items As New List(Of PropertyValue)

    Private ReadOnly _doc As vdDocument
    Private _done As Boolean = True


    Friend Sub New(ByVal doc As vdDocument)
        _doc = doc
    End Sub


    Friend Shared Function CloneValue(v As Object) As Object
        Dim cc = TryCast(v, ICloneable)
        If cc Is Nothing Then
            ' Values that are not ICloneable are kept by reference.
            Return v
        Else
            Return cc.Clone
        End If
    End Function

    ''' <summary>
    ''' Number of recorded property deltas.
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    ''' <summary>
    ''' Gets a snapshot of the current values of the batched properties,
    ''' or replays the values of a snapshot.
    ''' </summary>
    Public Property State As Object
        Get
            Dim ris As New List(Of PropertyValue)(Items.Count)
            For Each pv As PropertyValue In Items
                ris.Add(New PropertyValue(pv.ObjectOfProperty, pv.PropertyName, CloneValue(pv.GetCurrentObjectPropertyValue)))
            Next
            Return New UndoBatchState(ris, _done)
        End Get
        Set(value As Object)

            Dim s = TryCast(value, UndoBatchState)
            If s Is Nothing Then Return

            ' Collect the bounds touched by the batch so the document is
            ' redrawn once after all values have been replayed.
            Dim area As New Box()

            Dim n = s.Items.Count
            Dim last As vdFigure = Nothing

            For i = 0 To n - 1
                Dim pv = s.Items(If(s.Reverse, n - 1 - i, i))
                Dim f = TryCast(pv.ObjectOfProperty, vdFigure)
                ' A figure's box is added before its first change in a run and again after its
                ' last change, so both its old and new extents are redrawn.
                If f IsNot last Then
                    If last IsNot Nothing Then _AddBox(area, last)
                    If f IsNot Nothing Then _AddBox(area, f)
                    last = f
                End If
                pv.UpdateObjectPropertyValue(True, False)
            Next

            If last IsNot Nothing Then _AddBox(area, last)

            ' Records the direction of this replay. The getter passes it on as Reverse for the
            ' next snapshot.
            _done = Not s.Reverse

            ' Redraw the area covered by the batch.
            If _doc IsNot Nothing AndAlso Not area.IsEmpty AndAlso _doc.ActiveRender IsNot Nothing Then
                Dim rna As vdRender = _doc.ActiveRender
                ' The margin is PixelSize times one plus half the grip size, so grips at the edges
                ' are redrawn too. With PixelSize 0.5 and GripSizeScaled 10 it is 0.5 × 6 = 3
                ' drawing units.
                _doc.Invalidate(area, rna.PixelSize * (1.0 + (rna.GlobalProperties.GripSizeScaled / 2.0)))
            End If

        End Set
    End Property

    Private Shared Sub _AddBox(ByVal area As Box, ByVal f As vdFigure)
        Dim box = f.BoundingBox
        ' Empty and infinite boxes are skipped so they cannot swallow the redraw area.
        If box Is Nothing OrElse box.IsEmpty OrElse box.IsInfinity Then Return
        area.AddBox(box)
    End Sub

End Class


''' <summary>
''' Class of the state of the batch undo.
''' </summary>
Public NotInheritable Class UndoBatchState

    ''' <summary>
    ''' The list of batched properties handled by this change.
    ''' </summary>
    Friend ReadOnly Items As List(Of PropertyValue)

    ''' <summary>
    ''' Indicates if the values in <see cref="Items"/> should be
    ''' applied in reverse order when performing a set operation.
    ''' </summary>
    Friend ReadOnly Reverse As Boolean

    Friend Sub New(ByVal items As List(Of PropertyValue), ByVal reverse As Boolean)
        Me.Items = items
        Me.Reverse = reverse
    End Sub

End Class
