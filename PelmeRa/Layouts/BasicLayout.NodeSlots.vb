' Shared helpers classify one layout node by slot span, freeness and carried circuit, treating
' Nothing as a single free slot with no circuit.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts

Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM
    Private Shared Function _slots_of_node(_node As Object) As Integer
        If _node Is Nothing Then
            Return 1
        Else
            ' Only element type cnPh1 spans one slot; every other element spans three.
            Return If(CType(_node, element).type = element.cnPh1, 1, 3)
        End If
    End Function
    Private Shared Function _free_slot_node(_node As Object) As Boolean
        If _node Is Nothing Then
            Return True
        End If
        Dim _spare_node As ElectricalOMCommon.spare = TryCast(_node, ElectricalOMCommon.spare)
        ' A spare is free only while not OccupiedBySwitchboard; any other node is taken.
        If _spare_node IsNot Nothing AndAlso (Not _spare_node.OccupiedBySwitchboard) Then
            Return True
        End If
        Return False
    End Function
    Private Shared Function _circuit_of_node(_node As Object) As Primitives.CircuitOM
        If _node Is Nothing OrElse TypeOf _node Is ElectricalOMCommon.spare Then
            Return Nothing
        End If
        ' A node that is not an element yields Nothing here, not an exception.
        Try
            Return TryCast(CType(_node, element).ExtendedTag, Primitives.CircuitOM)
        Catch
            Return Nothing
        End Try
    End Function
End Class
End Namespace
