' Holds the data of an undo action for conductor padding: a nested class deriving from
' BaseUndoAction that stores one padding point and one layout reference.
Imports PelmeRa.Groups.Add
Imports PelmeRa.VDFTypes
Imports MiviTro.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Attributes
Imports ElectricalOMCommon.EnumHelper
Imports ElectricalOMCommon.Units
Imports ElectricalOMCommon.Quality
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Elements

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Groups.With
Imports PelmeRa.VDFRendering
Imports MiviTro.Generics
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures.ObjStyleCalculator
Imports MiviTro.Render

Namespace Layouts

    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM
        Implements ISerializable
        Partial Class _conductor_padding_action
            Inherits BaseUndoAction

            ''' <summary>
            ''' Padding as a gPoint, the same value type the layout keeps for each PaddingKey.
            ''' </summary>
            Private _conductor_padding As gPoint
            ''' <summary>
            ''' Typed as the LayoutOM interface, so it can refer to any layout implementation, not
            ''' only BasicLayout.
            ''' </summary>
            Private _circuit As LayoutOM
        End Class

    End Class
End Namespace
