' Builds a new group that holds a clone of each non-null shape from the given group of figures.
Imports System.Runtime.Serialization
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Primitives.circuit_properties
Imports PelmeRa.Groups.square_grouping_strategy
Imports PelmeRa.Layouts.trunking_layout.layout_manager

Namespace Layouts

Partial Public Class BusBarTrunkingSection(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New}) : Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType) : Implements BusBarTrunkingSectionOM, TrunkingLayout, ISerializable
    Protected Function _clone_figures_to_group(_figures As vdGroup, _existing_section As VDFTypes.BusBarTrunkingSection) As vdGroup
        Dim _group As New vdGroup()
        For Each _shape As BaseShape In _figures
            ' Null entries are skipped, so the result can hold fewer items than the source group.
            If _shape IsNot Nothing Then
                ' Each clone is cast to vdFigure, so a shape whose Clone returns anything else
                ' makes this cast throw.
                _group.AddItem(CType(_shape.Clone(), vdFigure))
            End If
        Next
        Return _group
    End Function
End Class
End Namespace
