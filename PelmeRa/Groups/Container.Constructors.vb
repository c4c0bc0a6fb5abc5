' Builds an empty container, either with default storage or with a given initial capacity, and
' then subscribes its own _BeforeResized handler to the BeforeResized event. Storage is set up
' before the handler is attached. Phases are assigned to indexes in a repeating L1, L2, L3 cycle.
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports System.Linq.Expressions
Imports System.Runtime.Serialization

Namespace Groups
    Partial Public Class Container(Of T As {Class, CircuitOM})
        Inherits BasicContainer(Of T)
        Implements IEnumerable(Of T)
        ''' <summary>
        ''' Index 4 gives 4 Mod 3 = 1, so it maps to L2.
        ''' </summary>
        Protected Shared Function _phase_from_index(index As UInt32) As ElectricalOMCommon.Elements.Phase
            Dim ph As ElectricalOMCommon.Elements.Phase
            Select Case index Mod 3
                Case 0
                    Return ElectricalOMCommon.Elements.Phase.L1
                Case 1
                    Return ElectricalOMCommon.Elements.Phase.L2
                Case 2
                    Return ElectricalOMCommon.Elements.Phase.L3
            End Select
            Return ph
        End Function

        Public Sub New()
            _count = 0
            Me.Defaults()
            _connect_handlers()
        End Sub
        Public Sub New(initial_capacity As UInt32)
            _count = 0
            Me.InitializeFrom(initial_capacity)
            _connect_handlers()
        End Sub

        Protected Overridable Sub _connect_handlers()
            AddHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub
        ''' <summary>
        ''' Removes the same delegate that _connect_handlers adds.
        ''' </summary>
        Protected Overridable Sub _disconnect_handlers()
            RemoveHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub
        ''' <summary>
        ''' The phase argument is ignored, and the search falls through to the parameterless
        ''' overload.
        ''' </summary>
        Public Overrides Function _first_available_index(ph As ElectricalOMCommon.Elements.Phase) As Integer
            Return _first_available_index()
        End Function
    End Class
End Namespace
