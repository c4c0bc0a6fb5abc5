Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    <Serializable()>
    Partial Public Class SourceToSupply(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Holds the supply order before and after one supply is moved a single place. Both arrays
        ''' contain only indices of non-null supplies.
        ''' </summary>
        Protected Class SuppliesOrderingInformation
            Public _from_order As UInt32()
            Public _to_order As UInt32()

            Public Sub New(_switchboard As SwitchBoardOM, _index As Integer, _up As Boolean)
                Dim _supplies = _switchboard.Supplies
                Dim _supplies_count = _supplies.Length
                ReDim _from_order(CInt(_supplies_count) - 1)
                ReDim _to_order(CInt(_supplies_count) - 1)

                Dim _initial_order As New List(Of UInt32)
                Dim _ordering_list As New List(Of UInt32)

                ' Null slots are skipped, so later positions refer to this compacted list and not
                ' to raw supply indices.
                For i As UInt32 = 0 To _supplies_count - 1
                    If _supplies(i) IsNot Nothing Then
                        _initial_order.Add(i)
                    End If
                Next

                _ordering_list.AddRange(_initial_order)

                ' _index must name a non-null supply. Otherwise IndexOf gives -1 and nothing is
                ' removed.
                Dim _target = _ordering_list.IndexOf(_index)
                _ordering_list.Remove(_index)

                ' "Up" moves the supply one place later in the list. For [0,2,3,5] with _index 2:
                ' up gives [0,3,2,5] and down gives [2,0,3,5]. Moving the last entry up or the
                ' first entry down puts the insert position out of range, and Insert throws.
                If _up Then
                    _ordering_list.Insert(_target + 1, _index)
                Else
                    _ordering_list.Insert(_target - 1, _index)
                End If

                _from_order = _initial_order.ToArray
                _to_order = _ordering_list.ToArray
            End Sub
        End Class

        ''' <summary>
        ''' Orders supply indices by the y coordinate of their way, smallest first.
        ''' </summary>
        Public Class VerticalComparer
            Implements IComparer(Of UInt32)

            Private ReadOnly _switchboard As SourceToSupply(Of SourceType, ContainerType)

            Public Sub New(switchboard As SourceToSupply(Of SourceType, ContainerType))
                Me._switchboard = switchboard
            End Sub

            Public Overridable Function Compare(x As UInteger, y As UInteger) As Integer Implements IComparer(Of UInteger).Compare
                Dim _x_pt = _switchboard._way_from_supply_index(x)
                Dim _y_pt = _switchboard._way_from_supply_index(y)

                Dim _x_value = _x_pt.y
                Dim _y_value = _y_pt.y

                ' A NaN y compares equal to everything here, unlike Double.CompareTo.
                If _x_value > _y_value Then
                    Return +1
                ElseIf (_x_value < _y_value) Then
                    Return -1
                End If

                Return 0
            End Function
        End Class

        ''' <summary>
        ''' Orders supply indices by the x coordinate of their way, smallest first.
        ''' </summary>
        Public Class HorizontalComparer
            Implements IComparer(Of UInt32)

            Private ReadOnly _switchboard As SourceToSupply(Of SourceType, ContainerType)

            Public Sub New(switchboard As SourceToSupply(Of SourceType, ContainerType))
                Me._switchboard = switchboard
            End Sub

            Public Overridable Function Compare(x As UInteger, y As UInteger) As Integer Implements IComparer(Of UInteger).Compare
                Dim _x_pt = _switchboard._way_from_supply_index(x)
                Dim _y_pt = _switchboard._way_from_supply_index(y)

                Dim _x_value = _x_pt.x
                Dim _y_value = _y_pt.x

                Return _x_value.CompareTo(_y_value)
            End Function
        End Class

        Public Class SwitchboardFromIndexComparer
            Implements IComparer(Of UInt32)

            Private ReadOnly _switchboard As SourceToSupply(Of SourceType, ContainerType)

            Private ReadOnly _supply_side_direction As Algo.Relative

            Private ReadOnly _directional_comparer As Func(Of gPoint, gPoint, Integer)

            ''' <summary>
            ''' The direction is fixed when the comparer is built. A later change to the supply side
            ''' needs a new comparer.
            ''' </summary>
            Public Sub New(switchboard As SourceToSupply(Of SourceType, ContainerType))
                Me._switchboard = switchboard
                _supply_side_direction = _switchboard.Internal._supply_side_direction

                ' The match is on the exact runtime type, so any Relative that is not Right, Left
                ' or Top is treated as bottom.
                If _supply_side_direction.GetType() = GetType(Algo.Right) Then
                    _directional_comparer = AddressOf _circuit_order_in_right_supply_side
                ElseIf _supply_side_direction.GetType() = GetType(Algo.Left) Then
                    _directional_comparer = AddressOf _circuit_order_in_left_supply_side
                ElseIf _supply_side_direction.GetType() = GetType(Algo.Top) Then
                    _directional_comparer = AddressOf _circuit_order_in_top_supply_side
                Else
                    _directional_comparer = AddressOf _circuit_order_in_bottom_supply_side
                End If
            End Sub

            ''' <summary>
            ''' When either supply is null, or the way lookup throws, the result falls back to plain
            ''' index order.
            ''' </summary>
            Public Overridable Function Compare(x As UInteger, y As UInteger) As Integer Implements IComparer(Of UInteger).Compare
                Dim _x_supply As LayoutOM = _switchboard.Supplies(x)
                Dim _y_supply As LayoutOM = _switchboard.Supplies(y)

                If _x_supply IsNot Nothing AndAlso _y_supply IsNot Nothing Then
                    Try
                        Dim _x_way = _switchboard._supplies_indices(x)
                        Dim _y_way = _switchboard._supplies_indices(y)
                        Dim _x_way_index = _x_supply._internal_index(_x_way)
                        Dim _y_way_index = _y_supply._internal_index(_y_way)
                        Dim _x_way_side = _x_supply._side(_x_way)
                        Dim _y_way_side = _y_supply._side(_y_way)
                        Dim _x_way_location = _x_supply.Internal.Way(_x_way_index, _x_way_side)
                        Dim _y_way_location = _y_supply.Internal.Way(_y_way_index, _y_way_side)

                        Return _directional_comparer(_x_way_location, _y_way_location)
                    Catch
                        Return x.CompareTo(y)
                    End Try
                Else
                    Return x.CompareTo(y)
                End If
            End Function

            Private Shared Function _circuit_order_in_right_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return _way_one.x.CompareTo(_way_two.x)
            End Function

            Private Shared Function _circuit_order_in_left_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                ' Left and bottom supply sides reverse the axis order, so the largest x or y comes
                ' first.
                Return -1 * _way_one.x.CompareTo(_way_two.x)
            End Function

            Private Shared Function _circuit_order_in_top_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return _way_one.y.CompareTo(_way_two.y)
            End Function

            Private Shared Function _circuit_order_in_bottom_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return -1 * _way_one.y.CompareTo(_way_two.y)
            End Function
        End Class
    End Class
End Namespace
