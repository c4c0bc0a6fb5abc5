' Declares the extendable source-to-group layout's constructor that takes only a source kind, the
' delegate type for laying out distribution circuits, and an undo/redo finish step that defers
' wholly to the base class.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.element
Imports ElectricalOMCommon.Tree
Imports MiviTro.Geometry
Imports MiviTro.Serialize

Namespace Layouts

    ''' <summary>
    ''' A source-to-group layout whose feeder can carry extension boards and other switchboards as
    ''' extensions.
    ''' </summary>
    
    Partial Public Class ExtendedSourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ExtendableOM

#Region "VDF"


#End Region

#Region "Layout methods should be overriden by each Algo"

        ''' <summary>
        ''' The layout steps call this with the managed distribution circuits, Internal as source,
        ''' the box around the already laid-out final circuits, and pX, pY.
        ''' </summary>
        Protected Friend Delegate Sub _layout_distribution_circuits_auto_mode_extension_board_delegate(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As Box, pX As Double, pY As Double)

#End Region

#Region "Serialization"


#End Region


#Region "Constructors"

        ''' <summary>
        ''' Unlike the two-argument constructor, no Algo.Relative is handed to the base.
        ''' </summary>
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)

        End Sub

#End Region

        ''' <summary>
        ''' Only forwards to the base.
        ''' </summary>
        Public Overrides Sub _finish_undo_redo()

            MyBase._finish_undo_redo()

        End Sub

#Region "Handling Extensions / Extensions Methods"


#End Region


#Region "Layout Method"


#End Region

#Region "To eliminate"

#End Region

#Region "Removing Extensions"



#End Region

#Region "VD Ways"


#End Region

#Region "Protection device legacy method"


#End Region

#Region "Explosion"



#End Region


    End Class

End Namespace
