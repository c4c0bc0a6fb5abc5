' Changes the layout's kind and keeps the conductors that were drawn straight, and redraws the
' neutral ways when asked. Kind first collects the top-level tree nodes whose feeders have
' straightened conductors. It then reorders the elements or recreates the database. After that, it
' asks each collected feeder to straighten its conductor again. The list is built before the
' rebuild, so it records which circuits were straight beforehand.
Imports VDF = MiviTro.Professional.vdFigures
Imports VDPR = MiviTro.Professional.vdPrimaries
Imports VDAC = MiviTro.Professional.ActionCollection
Imports VDE = MiviTro.Professional.Constants
Imports VDG = MiviTro.Geometry
Imports VDH = MiviTro.Professional.Helpers
Imports VDCOL = MiviTro.Professional.vdCollections
Imports ElectricalComponents
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.GroupTypes
Imports PelmeRa.Groups
Imports ElectricalOM = ElectricalComponents.ElectricalOM
Imports DBS = MiviTro.Professional.vdObjects.vdDataBaseAttributesStyle
Imports DBW = MiviTro.Professional.vdObjects.vdDatabaseWay
Imports VDB = MiviTro.Professional.vdObjects.vdBlock
Imports VDBI = MiviTro.Professional.vdObjects.vdBlockInsert
Imports VD = MiviTro.Professional.vdObjects
Imports PelmeRa.Layouts
Imports COMDEV = ElectricalComponents.ElectricalOM.DEVICE
Imports ElectricalOMCommon.Tree

Namespace Layouts

<Serializable>
Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)
    ' State used across this class's files and declared in none of them.
    Private _list_of_indexes_treated_for_reset As List(Of UInteger)
    ' The alignment and conductor-drawing steps the layout routines take as arguments
    ' (_palign_final_circuits, _pdraw_conductors_groups_auto_mode and their _b forms).
    Protected Friend Delegate Sub _align_final_circuits_delegate(_final_circuits As IEnumerable(Of CircuitOM), _source As Object)
    Protected Friend Delegate Sub _draw_conductor_groups_auto_mode_delegate(_source As LayoutOM, _managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Algo.Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double)
    ''' <summary>
    ''' This delegate has the same signature as the one above, so either can wrap the same method.
    ''' </summary>
    Protected Friend Delegate Sub _draw_conductor_groups_auto_mode_new_delegate(_source As LayoutOM, _managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Algo.Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double)


    ''' <summary>
    ''' Does nothing when the kind is unchanged or while Copying is set.
    ''' </summary>
    Public Overridable Sub Kind(_old As UInteger, _new As UInteger)
        If _old <> _new AndAlso Not Copying Then
            Dim _stretched = _circuits_straightened()

            ' Reordering is used only when both kinds are nonzero; for example 1 to 2 reorders,
            ' while 0 to 2 or 2 to 0 recreates from the new kind.
            If _old > 0 AndAlso _new > 0 Then
                ReorderElements(_old, _new, True)
            Else
                RecreateDB(_new, False)
            End If

            ' A failure on one node is swallowed, so the remaining feeders are still straightened.
            For Each _node In _stretched
                Try
                    ' Skips nodes whose tag is not a CircuitOM or whose Internal is not a
                    ' CustomFeeder.
                    Dim _feed = TryCast(TryCast(_node.ExtendedTag, CircuitOM)?.Internal, CustomFeeder)
                    If _feed Is Nothing Then Continue For

                    _feed.MakeStraightConductor(Nothing, Nothing)
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns only the direct children of the root TreeNode, not deeper descendants, whose
    ''' CustomFeeder reports ConductorStraightened. A missing root returns an empty list, and an
    ''' exception returns whatever was gathered so far.
    ''' </summary>
    Protected Function _circuits_straightened() As List(Of TreeNode)
        Dim _ret As New List(Of TreeNode)

        Try
            Dim _root = TreeNode
            If _root Is Nothing Then Return _ret

            For Each _node As TreeNode In _root.Nodes
                Dim _feed = TryCast(TryCast(_node.ExtendedTag, CircuitOM)?.Internal, CustomFeeder)
                If _feed Is Nothing OrElse Not _feed.ConductorStraightened Then Continue For
                _ret.Add(_node)
            Next
        Catch ex As Exception

        End Try

        Return _ret
    End Function

    ''' <summary>
    ''' Redraws the ways through Internal first, then redraws the whole document.
    ''' </summary>
    Public Overridable Sub SetEmptyForNeutral()
        Internal._draw_ways()
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' This overridable hook has an empty body here, so derived layouts can override it.
    ''' </summary>
    Protected Overridable Sub _prepare_for_recreation()

    End Sub

End Class

End Namespace
