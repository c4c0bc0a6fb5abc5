' Overrides the removal of this board as supply to its downstream switchboards with no steps of
' its own, handing the whole call to the base class.
Imports System.Runtime.Serialization

Imports PelmeRa.Groups
Imports PelmeRa.Helpers
Imports PelmeRa.VDFTypes

Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Render

Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects

Imports System.Collections.Generic
Imports System.Linq

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Collections
Imports ElectricalOMCommon.Collections.UndoRedo
Imports ElectricalOMCommon.TypeConverters

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' The Implements clause binds the SwitchBoardOM member to this override, so calls made
        ''' through the interface also reach the base behaviour.
        ''' </summary>
        Public Overrides Sub _remove_as_supply_to_downstream_switchboards() Implements SwitchBoardOM._remove_as_supply_to_downstream_switchboards
            MyBase._remove_as_supply_to_downstream_switchboards()
        End Sub

    End Class

End Namespace
