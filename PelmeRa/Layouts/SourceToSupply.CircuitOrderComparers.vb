' Declares the nested ordering classes of SourceToSupply as partial shells and gives
' SwitchboardFromIndexComparer four shared helpers that compare two gPoint values along a single
' axis. Two of the helpers use x and two use y. Within each pair, one gives ascending order and
' the other negates the result for descending order. Only the coordinate for that axis is read, so
' the other coordinate never affects the result.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, Runtime.Serialization.ISerializable

        Partial Protected Class SuppliesOrderingInformation
        End Class

        Partial Public Class VerticalComparer
            Implements IComparer(Of UInt32)
        End Class

        Partial Public Class HorizontalComparer
            Implements IComparer(Of UInt32)
        End Class

        Partial Public Class SwitchboardFromIndexComparer
            Implements IComparer(Of UInt32)

            ''' <summary>
            ''' Ascending x: a point at x=2 sorts before one at x=5, because CompareTo returns a
            ''' negative value.
            ''' </summary>
            Private Shared Function _circuit_order_in_right_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return _way_one.x.CompareTo(_way_two.x)
            End Function

            ''' <summary>
            ''' Multiplying by -1 flips the sign, so x=5 now sorts before x=2; equal x still yields
            ''' zero.
            ''' </summary>
            Private Shared Function _circuit_order_in_left_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return -1 * _way_one.x.CompareTo(_way_two.x)
            End Function

            ''' <summary>
            ''' Same rule as the x-ascending helper, but on y.
            ''' </summary>
            Private Shared Function _circuit_order_in_top_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return _way_one.y.CompareTo(_way_two.y)
            End Function

            ''' <summary>
            ''' Descending y by negation; points with equal y compare as zero, so their relative
            ''' order is left to the caller's sort.
            ''' </summary>
            Private Shared Function _circuit_order_in_bottom_supply_side(_way_one As gPoint, _way_two As gPoint) As Integer
                Return -1 * _way_one.y.CompareTo(_way_two.y)
            End Function
        End Class
    End Class
End Namespace
