' Prepares each circuit added to a standard layout and places final circuits with a layout
' algorithm chosen by the layout's side. Both pre-op steps branch on CompactedMode. In compacted
' mode, either step hides non-group circuits that are not shown, and the second step regrows the
' layout otherwise. Circuit IDs awaiting reset are gathered in a lazily created set.
Imports ElectricalOMCommon.Data.FinalCircuits
Imports PelmeRa.Elements.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

    ''' <summary>
    ''' The set is created on first use. Adding an ID already present leaves it unchanged, so each
    ''' ID is queued once, in sorted order.
    ''' </summary>
    Public Overrides Sub _check_reset(ByVal u As UInt32)
        If _for_reset Is Nothing Then
            _for_reset = New Wintellect.PowerCollections.OrderedSet(Of UInt32)
        End If
        _for_reset.Add(u)
    End Sub

    Protected Overridable Sub _circuit_added_handler_pre_op_one(u As UInt32, obj As CircuitOM)
        If Not CompactedMode Then
            _not_compacted_mode_pre_op_alt_internal(obj)
        Else
            ' AndAlso means groups are never hidden here and skip the _circuit_not_shown check
            ' entirely.
            If TypeOf (obj) Is GroupOM = False AndAlso _circuit_not_shown(obj, True) Then
                obj._make_invisible()
            End If
        End If
    End Sub

    Protected Overridable Sub _circuit_added_handler_pre_op_two(u As UInt32, obj As CircuitOM)
        If CompactedMode Then
            If TypeOf (obj) Is GroupOM = False AndAlso _circuit_not_shown(obj, True) Then
                obj._make_invisible()
            Else
                ' Regrow is skipped while Copying is true, so a copy does not trigger a relayout
                ' per circuit.
                If Copying = False Then
                    Regrow()
                End If
            End If
        Else
            _not_compacted_mode_pre_op_internal(obj)
        End If
    End Sub

    Protected Overrides Function _obtain_lower_modules() As Integer
        Dim _temp As New List(Of Algo.Triplet)()
        ' The list is a scratch argument that is discarded. Only databases on FeederSide.One are
        ' counted.
        Return _obtain_lower_modules_internal(_obtain_managed_dbs(_temp, FeederSide.One, False))
    End Function

    Protected Sub _playout_final_circuits(_atoms As BasicContainer(Of CircuitOM), _source As Object, pX As Double, pY As Double)
        ' The runtime type of T1 selects the algorithm: Left and Right lay out vertically, Bottom
        ' and Top horizontally. Any other type places nothing.
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        End If
    End Sub

    Protected Sub _playout_final_circuit(_atoms As BasicContainer(Of CircuitOM), _atom As CircuitOM, index As UInt32, _source As Object, pX As Double, pY As Double)
        ' Same side mapping as above, but it places one circuit at the given index.
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        End If
    End Sub
End Class
End Namespace
