' Provides bridge helpers for the standard layout: a copy constructor, the internal orientation,
' an overridable setup check, and a test on the next shape in a linked list.
Namespace Layouts
    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {New, Class, Primitives.FeederOM})
        Inherits BasicLayout(Of SourceType)

        Public Sub New(cp As StandardLayout(Of SourceType))
            ' The cast makes the call pick the base class's copy constructor.
            MyBase.New(CType(cp, BasicLayout(Of SourceType)))
        End Sub

        Protected ReadOnly Property T1 As Algo.Relative
            Get
                Return Me.Internal._orientation
            End Get
        End Property

        Protected Overridable Function _initialize_bridge() As Boolean

            ' Setup reports failure whenever _single_ph() is true.
            If _single_ph() Then
                Return False
            End If
            Return True
        End Function

        Protected Function _next_node_is_special(_node As LinkedListNode(Of VDFTypes.BaseShape)) As Boolean

            ' A last node, or a next shape that is not a Device, yields False.
            If _node.Next IsNot Nothing Then
                Dim _dev_next = TryCast(_node.Next.Value, VDFTypes.Device)
                If _dev_next IsNot Nothing Then
                    Dim type = _dev_next._grip_selection_type
                    ' True even when SpecialDevice is combined with other flags.
                    Return type.HasFlag(Primitives.GripSelection.SpecialDevice)
                End If
            End If

            Return False

        End Function

    End Class


End Namespace
