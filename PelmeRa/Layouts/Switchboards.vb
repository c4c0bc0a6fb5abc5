Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts.Algo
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
        End Class

        ''' <summary>
        ''' Component comparer for vertical reordering.
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class VerticalComparer
            Implements IComparer(Of UInteger)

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
        Partial Public Class HorizontalComparer
            Implements IComparer(Of UInteger)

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
        Partial Public Class SwitchboardFromIndexComparer
            Implements IComparer(Of UInteger)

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
    Partial Public Class TransferSwitch(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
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

#End Region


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


#End Region

    End Class

    ''' <summary>
    ''' Represents a single source layout of 1 phase Transfer Switches.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Partial Public Class _1PhTransferSwitch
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

#End Region


    End Class

    ''' <summary>
    ''' Represents a single source layout of 3 phase Transfer Switches.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Partial Public Class _3PhTransferSwitch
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

#End Region


    End Class

    ''' <summary>
    ''' Represents a single Bus Feeder layout.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Partial Public Class SwitchBoard(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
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

#End Region



    End Class

End Namespace
