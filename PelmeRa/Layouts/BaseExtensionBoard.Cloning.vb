' Extends the dynamic source-to-group layout for extension boards with generic source and
' container types. It holds three layout flags, a helper that regrows the enclosing group,
' forwarding wrappers, and two clone overrides that build a new board from the current instance.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives

Namespace Layouts
    
    Partial Public Class BaseExtensionBoard(Of SourceType As {Class, FeederOM, New},
        ContainerType As {Groups.BasicContainer(Of CircuitOM), New})
        Inherits DynamicExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements ExtensionBoardOM

#Region "Properties"
        Protected __acting_extension As Boolean

        Protected __force_normal_layout As Boolean

        Protected __formerly_acting_extension As Boolean

#End Region

#Region "Layout"


        ''' <summary>
        ''' Regrows the group from _effective_group(), unless that group is a SingleSourceOM, in
        ''' which case nothing is regrown.
        ''' </summary>
        Protected Sub _regrow_parent()
            Dim _parent = _effective_group()
            If TypeOf (_parent) Is SingleSourceOM Then Return
            _parent.Regrow()
        End Sub

        Private Sub _apply_fields_normal_layout_All()
            _apply_fields_normal_layout()
        End Sub

#End Region

#Region "Serialisation,Cloning"

        Public Sub New(ByVal source_kind As String,
                       ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)

        End Sub

#End Region

#Region "Adding"



        ''' <summary>
        ''' Thin wrapper that returns _upstream_index's result for the same three arguments.
        ''' </summary>
        Private Function _upstream_index1(ByRef _supply As LayoutOM,
                                          ByRef _index As UInteger,
                                          ByRef _eside As VDFTypes.FeederSide) As UInteger
            Return _upstream_index(_supply, _index, _eside)
        End Function
        ''' <summary>
        ''' Builds the copy by passing Me to a constructor overload of the same generic type.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New BaseExtensionBoard(Of SourceType, ContainerType)(Me)
        End Function

        ''' <summary>
        ''' Same as clone, but passes InitializationMethod.Normal as the second argument.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseExtensionBoard(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

#End Region

#Region "Auxiliaries"



#End Region

    End Class
End Namespace
