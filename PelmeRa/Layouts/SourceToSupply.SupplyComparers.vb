' Orders the supply slots of a switchboard, each identified by a UInteger index.
' SuppliesOrderingInformation records the order of the occupied slots before and after one slot is
' moved a step up or down. SwitchboardFromIndexComparer turns the board's supply side direction
' into a point comparison. It also lazily caches, for each supply, the first way point met along
' that direction. FedFromComparer builds on it to sort slot indices by the fed-from key the
' switchboard computes, and falls back to the index itself.
#Region "Imports"

Imports System.Runtime.Serialization

Imports PelmeRa.Exceptions

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

#End Region

Namespace Layouts

  
  Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)

    Implements SwitchBoardOM

    Implements ISerializable

    Partial Protected Class SuppliesOrderingInformation

      ''' <summary>
      ''' Indices of the slots that hold a supply, in ascending order, as they stand before the
      ''' move.
      ''' </summary>
      Public ReadOnly _from_order As UInteger()

      ''' <summary>
      ''' The same indices after the moved slot has been shifted one place among the occupied slots.
      ''' </summary>
      Public ReadOnly _to_order As UInteger()

      ''' <summary>
      ''' _index must be an occupied slot. When _up is True the slot moves one place later among the
      ''' occupied slots, otherwise one place earlier, so a neighbour must exist on that side for
      ''' the Insert to stay in range.
      ''' </summary>
      Sub New(ByVal _switchboard As SwitchBoardOM, ByVal _index As Integer, ByVal _up As Boolean)
        Dim l_not_nothing_indices As New List(Of UInteger), l_nn As New List(Of UInteger)
        Dim l_supplies = _switchboard.Supplies
        Dim l_length As UInteger = l_supplies.Length
        _from_order = CType(Array.CreateInstance(GetType(Integer), l_length), UInteger())
        _to_order = CType(Array.CreateInstance(GetType(Integer), l_length), UInteger())
        Dim l_index_in_not_nothing As Integer
        For i As UInteger = 0 To l_length - 1
          If (Not l_supplies(i) Is Nothing) Then
            l_not_nothing_indices.Add(i)
          End If
        Next
        l_nn.AddRange(l_not_nothing_indices)
        ' Example: supplies A, Nothing, B, C give occupied slots [0,2,3]. _index 2 sits at
        ' position 1 and removing it leaves [0,3]. Moving up reinserts it at 2, giving [0,3,2],
        ' while moving down reinserts it at 0, giving [2,0,3].
        l_index_in_not_nothing = l_nn.IndexOf(CUInt(_index))
        l_nn.Remove(CUInt(_index))
        If (_up) Then

          l_nn.Insert(l_index_in_not_nothing + 1, CUInt(_index))
        Else
          l_nn.Insert(l_index_in_not_nothing - 1, CUInt(_index))
        End If
        _from_order = l_not_nothing_indices.ToArray
        _to_order = l_nn.ToArray
      End Sub

    End Class

    Partial Public Class VerticalComparer

      Implements IComparer(Of UInteger)
      ''' <summary>
      ''' The switchboards that will work with.
      ''' </summary>
      Protected ReadOnly _switchboard As SourceToSupply(Of SourceType, ContainerType)

    End Class

    Partial Public Class HorizontalComparer

      Implements IComparer(Of UInteger)
      ''' <summary>
      ''' The switchboards that will work with.
      ''' </summary>
      Protected ReadOnly _switchboard As SourceToSupply(Of SourceType, ContainerType)

    End Class

    Partial Public Class SwitchboardFromIndexComparer

      Implements IComparer(Of UInteger)

      Sub New(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
        _switchboard = switchboard
        ' The internal direction must be an Algo.Relative, or this cast fails.
        _supply_side_direction = CType(_switchboard.Internal._supply_side_direction, Algo.Relative)
        ' Only the exact runtime type is tested, so subclasses of Right, Left or Top fall through
        ' to the final branch. Right sorts by ascending x, Left by descending x, Top by ascending
        ' y, and anything else by descending y.
        If (_supply_side_direction.GetType Is GetType(Algo.Right)) Then
          _directional_comparer = Function(_way_one As MiviTro.Geometry.gPoint,
                                           _way_two As MiviTro.Geometry.gPoint) _way_one.x.CompareTo(_way_two.x)
        ElseIf (_supply_side_direction.GetType Is GetType(Algo.Left)) Then
          _directional_comparer = Function(_way_one As MiviTro.Geometry.gPoint,
                                           _way_two As MiviTro.Geometry.gPoint) -1 * _way_one.x.CompareTo(_way_two.x)
        ElseIf (_supply_side_direction.GetType Is GetType(Algo.Top)) Then
          _directional_comparer = Function(_way_one As MiviTro.Geometry.gPoint,
                                           _way_two As MiviTro.Geometry.gPoint) _way_one.y.CompareTo(_way_two.y)
        Else
          _directional_comparer = Function(_way_one As MiviTro.Geometry.gPoint,
                                           _way_two As MiviTro.Geometry.gPoint) -1 * _way_one.y.CompareTo(_way_two.y)
        End If
      End Sub

      ''' <summary>
      ''' Resolves slot u to its supply and to that supply's own index for the slot. It then asks
      ''' the supply's internal layout for the way point at that internal index and side.
      ''' </summary>
      Protected Function _way_of(ByVal u As UInteger) As MiviTro.Geometry.gPoint
        Dim l_supply = CType(_switchboard.Supplies(u), LayoutOM)
        Dim l_index = _switchboard._supplies_indices(u)
        Return l_supply.Internal.Way(l_supply._internal_index(l_index),
                                     l_supply._side(l_index))
      End Function

      ''' <summary>
      ''' Several slots can hold the same supply. The result is the point that sorts lowest under
      ''' the directional comparer across all of them; it is computed once and then served from
      ''' _first_ways.
      ''' </summary>
      Protected Function _first_way_of(ByVal _supply As LayoutOM) As MiviTro.Geometry.gPoint
        If (_first_ways Is Nothing) Then _first_ways = New Dictionary(Of LayoutOM, MiviTro.Geometry.gPoint)
        Dim y As MiviTro.Geometry.gPoint = Nothing
        ' On a miss TryGetValue leaves y as Nothing, which the loop below treats as having no
        ' candidate yet.
        If (_first_ways.TryGetValue(_supply, y)) Then Return y
        For i As Integer = 0 To _switchboard.Supplies.Length - 1
          If (_switchboard.Supplies(i) Is _supply) Then
            Dim x As MiviTro.Geometry.gPoint = _way_of(i)
            If (y Is Nothing OrElse
                _directional_comparer(x, y) < 0) Then
              y = x
            End If
          End If
        Next

        ' If no slot holds the supply, Nothing is cached and returned.
        _first_ways(_supply) = y
        Return y
      End Function
      ''' <summary>
      ''' The switchboards that will work with.
      ''' </summary>
      Protected ReadOnly _switchboard As SourceToSupply(Of SourceType, ContainerType)

      Protected ReadOnly _supply_side_direction As Algo.Relative
      ''' <summary>
      ''' Define the comparer procedure.
      ''' </summary>
      Protected ReadOnly _directional_comparer As Func(Of MiviTro.Geometry.gPoint,
                                                        MiviTro.Geometry.gPoint,
                                                        Integer)
      ''' <summary>
      ''' Define the first ways of every supply of the switchboard.
      ''' </summary>
      Protected _first_ways As Dictionary(Of LayoutOM, MiviTro.Geometry.gPoint)

    End Class

    Public Class FedFromComparer

      Inherits SwitchboardFromIndexComparer

      Sub New(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
        MyBase.New(switchboard)
      End Sub

      ''' <summary>
      ''' Slots are ordered by the switchboard's fed-from key for the supply side direction. If
      ''' either key is missing, or the keys tie, the raw indices decide. For example, slots 4 and 1
      ''' with equal keys of 5 give a positive result, so slot 1 sorts first.
      ''' </summary>
      Public Overrides Function Compare(x As UInteger, y As UInteger) As Integer

        Dim x_fed_from_key = _switchboard._fed_from_key(x, _supply_side_direction)
        Dim y_fed_from_key = _switchboard._fed_from_key(y, _supply_side_direction)

        If (Not x_fed_from_key.HasValue OrElse
            Not y_fed_from_key.HasValue) Then Return x.CompareTo(y)
        Dim l_compare = x_fed_from_key.Value.CompareTo(y_fed_from_key.Value)

        Return If(l_compare = 0, x.CompareTo(y), l_compare)
      End Function

    End Class

  End Class

End Namespace
