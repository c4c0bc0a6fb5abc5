' Keeps the board's per-supply arrays sized together and orders its supplies. When supplies change
' count, side two of every switchboard is resized, and the references array is redimensioned so
' every slot holds a list. Indices that count the atoms first are shifted before removal. Supply
' slots are sorted by the from-index comparer, and two index arrays can then be compared position
' by position.
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MiviTro.Render
Imports MiviTro.Actions
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Algo
Imports PelmeRa.Layout
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Elements

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
        Protected Sub _resize_switchboards_side_two(u As UInt32)
            Dim _switchboard As CircuitOM
            For Each _switchboard In _switchboards
                _switchboard.Internal._resize(u, FeederSide.Two)
            Next
        End Sub
        ''' <summary>
        ''' u is the new length, and every slot is left holding a list, never Nothing.
        ''' </summary>
        Protected Sub _resize_references(u As UInt32)
            Dim _index As Int32
            _check_undo()
            ' An upper bound of u - 1 gives length u; kept slots keep their lists, so growing from
            ' 2 to 4 preserves slots 0 and 1.
            ReDim Preserve _references_configurations(u - 1)
            ' Only Nothing slots get a new list, which after growth are the added ones.
            For _index = 0 To u - 1
                If _references_configurations(_index) Is Nothing Then
                    _references_configurations(_index) = New List(Of SwitchesConfigurationItem)
                End If
            Next
        End Sub
        Public Sub RemoveSupplyAdjusted(u As UInt32)
            _check_undo()
            ' With 2 atoms, u = 5 removes supply 3.
            u = u - Atoms.Length
            RemoveSupply(u)
        End Sub
        ''' <summary>
        ''' Sorts a copy, so the caller's array keeps its order.
        ''' </summary>
        Protected Function _obtain_standard_sort(_array() As UInt32) As UInt32()
            Dim _result As Object
            _result = _array.Clone
            System.Array.Sort(_result)
            Return _result
        End Function
        ''' <summary>
        ''' Only non-empty slots that are not SingleSourceOM are collected.
        ''' </summary>
        Protected Function _sort_by_supply_terminal() As UInt32()
            Dim _sorted As Boolean
            Dim _supply As CircuitOM
            Dim _index As Int32
            Dim _alltrunking As Boolean
            Dim _list As List(Of UInt32)
            Dim _results() As UInt32
            _sorted = False
            _alltrunking = False
            _list = New List(Of UInt32)
            For _index = 0 To _supplies.Length - 1
                _supply = _supplies(_index)
                ' And evaluates both sides, which does no harm here because TypeOf on Nothing is
                ' False.
                If _supply IsNot Nothing And Not TypeOf _supply Is SingleSourceOM Then
                    _list.Add(_index)
                End If
            Next
            _results = _list.ToArray
            ' The order comes from _comparer_from_index, not from the slot numbers, so the slots
            ' may leave in any order.
            Array.Sort(_results, _comparer_from_index())

            Return _results
        End Function
        ''' <summary>
        ''' The second array must be at least as long as the first.
        ''' </summary>
        Protected Function _same_order(_array_a As UInt32(), _array_b As UInt32()) As Object
            Dim _index As Int32
            For _index = 0 To _array_a.Length - 1
                ' Only _array_a's length is walked, so extra entries in _array_b are ignored.
                If _array_a(_index) <> _array_b(_index) Then
                    Return False
                End If
            Next
            Return True
        End Function
        Protected Overridable Overloads Sub _remove_supply_pre_op(_u As UInt32)
            ' Being overridable, derived boards can add steps around the removal.
            _remove_supply(_u)
        End Sub
    End Class

End Namespace
