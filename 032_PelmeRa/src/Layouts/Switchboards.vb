Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports Algo
Imports PelmeRa.Elements
Imports PelmeRa.Graphical
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports GarlaZa.VDraw
Imports MiviTro.Geometry

Namespace Layouts

    ''' <summary>
    ''' Feeder base of switchboard class and Source to Supplies layout.
    ''' </summary>
    ''' <typeparam name="SourceType"></typeparam>
    ''' <typeparam name="ContainerType"></typeparam>
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Internal layout of supplies and sub layouts.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Partial Class SuppliesOrderingInformation
            ''' <summary>
            ''' Initialize internal order caches.
            ''' </summary>
            Public Sub New(_switchboard As SwitchBoardOM, _index As Integer, _up As Boolean)
                ' _currents collects the occupied slot indices in ascending order. _order is then
                ' the same list with _index moved one place, which swaps it with its occupied
                ' neighbour.
                Dim _currents = New List(Of UInteger)
                Dim _order = New List(Of UInteger)
                Dim _supplies = _switchboard.Supplies
                Dim _length = _supplies.Length
                _from_order = Array.CreateInstance(GetType(Integer), _length)
                _to_order = Array.CreateInstance(GetType(Integer), _length)
                Dim _current_length As Integer

                For u As UInteger = 0 To _length - 1
                    If _supplies.Item(u) IsNot Nothing Then _currents.Add(u)
                Next

                _order.AddRange(_currents)
                ' _current_length holds the position of _index among the occupied slots, not a
                ' count. Example: slots 0, 2, 3 and 5 are occupied and _index is 3, so the
                ' position is 2.
                _current_length = _order.IndexOf(_index)
                _order.Remove(_index)

                ' Moving up reinserts _index one place later, swapping it with the next occupied
                ' slot. In the example the list after removal is [0, 2, 5], and inserting at 3
                ' gives [0, 2, 5, 3]. Moving down inserts at 1 and gives [0, 3, 2, 5].
                If _up Then
                    _order.Insert(_current_length + 1, _index)
                Else
                    _order.Insert(_current_length - 1, _index)
                End If
                ' Both arrays hold only occupied slots. _from_order is the order before the move
                ' and _to_order the order after it, so the two can be matched position by
                ' position.
                _from_order = _currents.ToArray
                _to_order = _order.ToArray

            End Sub
        End Class

        ''' <summary>
        ''' Component comparer for vertical reordering.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class VerticalComparer
            Implements IComparer(Of UInteger)

            ''' <summary>
            ''' Centered switchboard for comparison.
            ''' </summary>
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)

            ''' <summary>
            ''' Create new component comparer for vertical reordering related to switchboard.
            ''' </summary>
            ''' <param name="switchboard"></param>
            Public Sub New(switchboard As SourceToSupply(Of SourceType, ContainerType))
                MyBase.New()
                _switchboard = switchboard
            End Sub

            ''' <summary>
            ''' Compare two components according to its level on its switchboard.
            ''' </summary>
            ''' <param name="x">First way position index.</param>
            ''' <param name="y">Second way position index.</param>
            ''' <returns>Compare results of y levels.</returns>
            ''' <remarks></remarks>
            Public Overridable Function Compare(ByVal x As UInteger, ByVal y As UInteger) As Integer Implements System.Collections.Generic.IComparer(Of UInteger).Compare
                ' Only the y coordinate counts here, so ways at the same level compare equal
                ' whatever their x.
                Dim _p1 = _switchboard._way_from_supply_index(x)
                Dim _p2 = _switchboard._way_from_supply_index(y)
                Dim _way_one = _p1.y
                Dim _way_two = _p2.y
                If _way_one > _way_two Then
                    Return 1
                ElseIf _way_one < _way_two Then
                    Return -1
                Else
                    Return 0
                End If
            End Function
        End Class

        ''' <summary>
        ''' Component comparer for horizontal reordering.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class HorizontalComparer
            Implements IComparer(Of UInteger)

            ''' <summary>
            ''' Centered switchboard for comparison.
            ''' </summary>
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)

            ''' <summary>
            ''' Create new component comparer for horizontal reordering related to switchboard.
            ''' </summary>
            ''' <param name="switchboard"></param>
            Public Sub New(switchboard As SourceToSupply(Of SourceType, ContainerType))
                MyBase.New()
                _switchboard = switchboard
            End Sub

            ''' <summary>
            ''' Compare two components according to its x position on its switchboard.
            ''' </summary>
            ''' <param name="x">First way position index.</param>
            ''' <param name="y">Second way position index.</param>
            ''' <returns>Compare results of x positions.</returns>
            ''' <remarks></remarks>
            Public Overridable Function Compare(ByVal x As UInteger, ByVal y As UInteger) As Integer Implements System.Collections.Generic.IComparer(Of UInteger).Compare
                ' Only the x coordinate counts here, so ways in the same column compare equal
                ' whatever their y.
                Dim _p1 = _switchboard._way_from_supply_index(x)
                Dim _p2 = _switchboard._way_from_supply_index(y)
                Dim _way_one = _p1.x
                Dim _way_two = _p2.x
                Return _way_one.CompareTo(_way_two)
            End Function
        End Class

        ''' <summary>
        ''' Component comparer for switchboard line.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class SwitchboardFromIndexComparer
            Implements IComparer(Of UInteger)

            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)

            Dim _supply_side_direction As Algo.Relative

            Dim _directional_comparer As Func(Of gPoint, gPoint, Integer)

            Public Sub New(switchboard As SourceToSupply(Of SourceType, ContainerType))

                MyBase.New()
                _switchboard = switchboard
                _supply_side_direction = _switchboard.[Internal]._supply_side_direction

                ' The direction is matched by exact type, so a subclass of Right, Left or Top
                ' falls to the final branch. It is also read only once, so a comparer made before
                ' the board's supply side changes keeps the old ordering.
                If _supply_side_direction.GetType Is GetType(Algo.Right) Then
                    ' Right sorts ways by ascending x, and Left sorts them by descending x.
                    _directional_comparer = Function(_way_one As gPoint, _way_two As gPoint) _way_one.x.CompareTo(_way_two.x)
                ElseIf _supply_side_direction.GetType Is GetType(Algo.Left) Then
                    _directional_comparer = Function(_way_one As gPoint, _way_two As gPoint) (-1 * (_way_one.x.CompareTo(_way_two.x)))
                ElseIf _supply_side_direction.GetType Is GetType(Algo.Top) Then
                    ' Top sorts ways by ascending y. Every other direction sorts them by
                    ' descending y.
                    _directional_comparer = Function(_way_one As gPoint, _way_two As gPoint) _way_one.y.CompareTo(_way_two.y)
                Else
                    _directional_comparer = Function(_way_one As gPoint, _way_two As gPoint) (-1 * (_way_one.y.CompareTo(_way_two.y)))

                End If
            End Sub

            ''' <summary>
            ''' Empty slots, and ways whose drawn point cannot be resolved, fall back to plain slot
            ''' index order, so the comparer never throws for them. Each occupied supply must be a
            ''' LayoutOM, because the cast here sits outside the Try.
            ''' </summary>
            Public Overridable Function Compare(ByVal x As UInteger, ByVal y As UInteger) As Integer Implements System.Collections.Generic.IComparer(Of UInteger).Compare
                Dim _way_one = DirectCast(_switchboard.Supplies(x), LayoutOM)
                Dim _way_two = DirectCast(_switchboard.Supplies(y), LayoutOM)


                If _way_one IsNot Nothing AndAlso _way_two IsNot Nothing Then
                    Try
                        ' The slot's index on the supplying layout selects both the internal way
                        ' and the side it is drawn on. The two drawn points are then compared
                        ' along the supply direction.
                        Dim _u1 = _switchboard._supplies_indices(x)
                        Dim _u2 = _switchboard._supplies_indices(y)
                        Dim _i1 = _way_one._internal_index(_u1)
                        Dim _i2 = _way_two._internal_index(_u2)

                        Dim _side1 = _way_one._side(_u1)
                        Dim _side2 = _way_two._side(_u2)
                        Dim _p1 = _way_one.Internal.Way(_i1, _side1)
                        Dim _p2 = _way_two.Internal.Way(_i2, _side2)
                        Return _directional_comparer.Invoke(_p1, _p2)
                    Catch ex As Exception
                        ' Any failure while resolving either way gives the same result as an empty
                        ' slot.
                        Return x.CompareTo(y)
                    End Try
                Else
                    Return (x.CompareTo(y))
                End If
            End Function

        End Class

    End Class

    ''' <summary>
    ''' Represents a single source layout of Transfer Switches.
    ''' </summary>
    ''' <typeparam name="ContainerType"></typeparam>
    ''' <remarks></remarks>
    <Serializable>
    Public Class TransferSwitch(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits SourceToSupply(Of BasicFeeder(Of VDFTypes.TransferSwitch, VDFTypes.PolyLine), ContainerType)


#Region "ISerializable Support"

        ''' <summary>
        ''' Serialization function.
        ''' </summary>
        ''' <param name="info">Serialization info table.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            ' This class adds no serialized fields of its own, so the base class writes
            ' everything.
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Deserialization constructor.
        ''' </summary>
        ''' <param name="info">Deserialization info cache.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            ' The runtime calls this constructor when deserializing an ISerializable type. It must
            ' stay, even though the base class reads all the fields.
            MyBase.New(info, context)

        End Sub

#End Region


        ''' <summary>
        ''' Creates a new transfer switch with specified terminals supply to utility
        ''' </summary>
        ''' <param name="source_kind">The "_source" origin specification of the layout</param>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)


        End Sub

        ''' <summary>
        ''' Creates a new transfer switch with specified terminals supply to utility
        ''' </summary>
        ''' <param name="source_kind">The "_source" origin specification of the layout</param>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)


        End Sub


        ''' <summary>
        ''' Creates the deep copy of Transfer Switch.
        ''' </summary>
        ''' <param name="cp">Source layout to be cloned.</param>
        ''' <remarks></remarks>
        Public Sub New(cp As TransferSwitch(Of ContainerType))
            MyBase.New(cp)

        End Sub

        ''' <summary>
        ''' Copies the input transfer switch with no children.
        ''' </summary>
        ''' <param name="cp">The input transfer switch.</param>
        ''' <param name="_initialization_method">The initialization method.</param>
        ''' <remarks></remarks>
        Public Sub New(cp As TransferSwitch(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Overrides Sub MakeClosedForNextSwitchboard()

            ' The base change runs first, so _draw_transfer_switch redraws the switch on the board
            ' as already changed.
            MyBase.MakeClosedForNextSwitchboard()
            Internal._draw_transfer_switch()

        End Sub

        Public Overrides Sub MakeClosedForPreviousSwitchboard()
            ' The base change runs first, so the transfer switch is redrawn after it.
            MyBase.MakeClosedForPreviousSwitchboard()
            Internal._draw_transfer_switch()
        End Sub

        Public Overrides Sub MakeClosedOtherSwitchboard(u As System.UInt32)
            ' The base change for board u runs first, so the transfer switch is redrawn after it.
            MyBase.MakeClosedOtherSwitchboard(u)
            Internal._draw_transfer_switch()

        End Sub

#Region "Mutations"

        ''' <summary>
        ''' Clones this object.
        ''' </summary>
        ''' <returns>A clone of this object.</returns>
        ''' <remarks></remarks>
        Public Overrides Function clone() As ExposedOM
            ' The copy constructor makes a deep copy. This always builds a TransferSwitch(Of
            ' ContainerType) itself, so a derived class gets this type back unless it overrides
            ' clone.
            Return New TransferSwitch(Of ContainerType)(Me)
        End Function

        ''' <summary>
        ''' Clones the layout with no children.
        ''' </summary>
        ''' <returns>A cloned layout.</returns>
        ''' <remarks></remarks>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            ' InitializationMethod.Normal copies the switch without its children.
            Return New TransferSwitch(Of ContainerType)(Me, InitializationMethod.Normal)

        End Function

        ''' <summary>
        ''' Clones the layout for a new supply.
        ''' </summary>
        ''' <returns>A cloned layout.</returns>
        ''' <remarks></remarks>
        Public Overrides Function clone_for_new_supply() As ExposedLayoutOM
            ' InitializationMethod.Supply prepares the copy to serve as a new supply.
            Return New TransferSwitch(Of ContainerType)(Me, InitializationMethod.Supply)

        End Function

#End Region

    End Class

    ''' <summary>
    ''' Represents a single source layout of 1 phase Transfer Switches.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Public Class _1PhTransferSwitch
        Inherits TransferSwitch(Of ContainerST1(Of CircuitOM))


#Region "ISerializable Support"

        ''' <summary>
        ''' Serialization function.
        ''' </summary>
        ''' <param name="info">Serialization info table.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            ' Nothing is added at this level, and the base class writes all the data.
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Deserialization constructor.
        ''' </summary>
        ''' <param name="info">Deserialization info cache.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            ' Needed for ISerializable deserialization, and all fields are read by the base class.
            MyBase.New(info, context)

        End Sub

#End Region


        ''' <summary>
        ''' Create new switchboard with default display name.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub

        ''' <summary>
        ''' Creates a new transfer switch with specified terminals supply to utility
        ''' </summary>
        ''' <param name="source_kind">The "_source" origin specification of the layout</param>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)


        End Sub

        ''' <summary>
        ''' Copies the input 1 phase transfer switch with no children.
        ''' </summary>
        ''' <param name="cp">The input 1 phase transfer switch.</param>
        ''' <param name="_initialization_method">The initialization method.</param>
        ''' <remarks></remarks>
        Public Sub New(cp As _1PhTransferSwitch, _initialization_method As InitializationMethod)
            ' The initialization method decides what the copy carries over from cp.
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class

    ''' <summary>
    ''' Represents a single source layout of 3 phase Transfer Switches.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Public Class _3PhTransferSwitch
        Inherits TransferSwitch(Of WaysContainerST3(Of CircuitOM))


#Region "ISerializable Support"

        ''' <summary>
        ''' Serialization function.
        ''' </summary>
        ''' <param name="info">Serialization info table.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            ' Nothing is added at this level, and the base class writes all the data.
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Deserialization constructor.
        ''' </summary>
        ''' <param name="info">Deserialization info cache.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            ' Needed for ISerializable deserialization, and all fields are read by the base class.
            MyBase.New(info, context)

        End Sub

#End Region


        ''' <summary>
        ''' Create new switchboard with default display name.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub

        ''' <summary>
        ''' Creates a new transfer switch with specified terminals supply to utility
        ''' </summary>
        ''' <param name="source_kind">The "_source" origin specification of the layout</param>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)


        End Sub

        ''' <summary>
        ''' Copies the input 3 phase transfer switch with no children.
        ''' </summary>
        ''' <param name="cp">The input 3 phase transfer switch.</param>
        ''' <param name="_initialization_method">The initialization method.</param>
        ''' <remarks></remarks>
        Public Sub New(cp As _3PhTransferSwitch, _initialization_method As InitializationMethod)
            ' The initialization method decides what the copy carries over from cp.
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class

    ''' <summary>
    ''' Represents a single Bus Feeder layout.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Public Class SwitchBoard(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits SourceToSupply(Of BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)


#Region "ISerializable Support"

        ''' <summary>
        ''' Serialization function.
        ''' </summary>
        ''' <param name="info">Serialization info table.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            ' Nothing is added at this level, and the base class writes all the data.
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Deserialization constructor.
        ''' </summary>
        ''' <param name="info">Deserialization info cache.</param>
        ''' <param name="context">Information cache.</param>
        ''' <remarks></remarks>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            ' Needed for ISerializable deserialization, and all fields are read by the base class.
            MyBase.New(info, context)

        End Sub

#End Region


        ''' <summary>
        ''' Create new Bus Feeder layout with specified "_source" origin. 
        ''' </summary>
        ''' <param name="source_kind"></param>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub

        ''' <summary>
        ''' Creates a new switchboard with specified terminals supply to utility
        ''' </summary>
        ''' <param name="source_kind">The "_source" origin specification of the layout</param>
        ''' <remarks></remarks>
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)


        End Sub
        ''' <summary>
        ''' Copies the input switchboard with no children.
        ''' </summary>
        ''' <param name="cp">The input switchboard.</param>
        ''' <param name="_initialization_method">The initialization method.</param>
        ''' <remarks></remarks>
        Public Sub New(cp As SwitchBoard(Of ContainerType), _initialization_method As InitializationMethod)
            ' The initialization method decides what the copy carries over from cp.
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class

End Namespace
