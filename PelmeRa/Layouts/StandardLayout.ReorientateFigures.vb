' Moves a layout's figures by the matrix M. _untethered_entities and _reorientation fill two
' lists, then figures on this layout's own layer are transformed once each, skipping untethered
' ones. Next the layout's Internal shape, and for a switchboard each SingleSourceOM supply's
' Internal, get M unless already handled. _post_reorientation(M) runs after both passes.
Imports virtual_structure_visualization
Imports ElectricalOMCommon.Elements
Imports Wintellect.PowerCollections
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdFigures
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)
    'mirror revert does not have the same effect as transforamtion
    Public Overridable Overloads Sub ReorientateFigures(ByVal M As Matrix)
        Dim _entities As New List(Of vdFigure)
        Dim _untethered As New List(Of vdFigure)
        _untethered_entities(_untethered)
        _reorientation(M, _entities)
        Dim shapes As List(Of BaseShape) 'The left part of borders should be reorientated by hand.. since cannot know 
        Dim mySB As SwitchBoardOM
        Dim _moved_entities As New List(Of vdFigure)
        For Each fig As vdFigure In _entities
            ' _moved_entities stops a figure listed twice in _entities from getting M twice.
            If fig.Layer Is Me.Layer(False) AndAlso Not _untethered.Contains(fig) AndAlso Not _moved_entities.Contains(fig) Then
                _moved_entities.Add(fig)
                fig.Transformby(M)
            End If
        Next
        shapes = New List(Of BaseShape)
        If Not _moved_entities.Contains(Me.Internal) Then shapes.Add(Me.Internal)
        mySB = TryCast(Me, SwitchBoardOM)
        If mySB IsNot Nothing Then
            For Each cir As CircuitOM In mySB.Supplies
                If TypeOf cir Is SingleSourceOM AndAlso Not _moved_entities.Contains(cir.Internal) Then shapes.Add(cir.Internal)
            Next
        End If
        ' Shapes found in _entities are skipped here even when the first loop passed them over, so
        ' no shape is transformed twice.
        For Each shape As BaseShape In shapes
            'since transformation matrix preserves angles.... only bearing change
            If shape.Layer Is Me.Layer(False) AndAlso Not _untethered.Contains(shape) AndAlso Not _entities.Contains(shape) Then shape.Transformby(M)
        Next
        ' Called only after both transform passes have finished.
        _post_reorientation(M)
    End Sub

End Class

End Namespace
