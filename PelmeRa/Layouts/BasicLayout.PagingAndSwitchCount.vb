Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon

Namespace Layouts

    ''' <summary>
    ''' the layout capability
    ''' </summary>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "Layer issues"

        ''' <summary>
        ''' insert the feeder in the page
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub _PageExistingLayerInternal(circuit As CircuitOM, index As UInteger, layer As vdLayer) _
        Implements LayoutOM._PageExistingLayerInternal
            ' The root is fetched before collapsing, and the layer is set before the coordinates
            ' are placed below. The root then registers the circuit as a group below it, not on
            ' the visible top layer.
            Dim _root As RootContainer = _obtain_root_container()
            'the addition will happen in the collapsed area of the page not in the layer visible at highest level
            'so we treat the circuit differently
            CollapseContainer(index)

            circuit.Layer(True) = layer
            'the feeder is within the page but it is NOT under the current layer
            CType(circuit, GroupOM)._add_group_coord_below()
            _root._add_group_below(CType(circuit, LayoutOM))
        End Sub

        ''' <summary>
        ''' perform a page operation
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <remarks></remarks>
        Public Overridable Sub Page(circuit As CircuitOM, idx As UInteger, Optional force_layer As vdLayer = Nothing) _
            Implements LayoutOM.Page
            'collapse the container
            CollapseContainer(idx)
            Dim _root As RootContainer = _obtain_root_container()
            ' Without a forced layer the root creates a new layer for the circuit. With one, the
            ' circuit joins that existing layer.
            If force_layer Is Nothing Then
                _root._create_layer(circuit, True)
            Else
                _root._add_to_layer(circuit, force_layer)
            End If
            ' The post-page step and the modification pass run only after the circuit has been
            ' placed on its layer.
            CType(circuit, GroupOM)._page_post_op()
            AfterModification()
        End Sub

#End Region



        ''' <summary>
        ''' handle the change of index post operation
        ''' in general you invert the padding
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _handle_change_of_index_post_op() _
            Implements LayoutOM._handle_change_of_index_post_op
            'invert the padding conductor
            _reset_conductor_padding_with_reorientation_alt()
        End Sub

        ''' <summary>
        ''' find the number of switches going from the switch board on
        ''' </summary>
        ''' <param name="_sb"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _number_of_switches_from_sb(_sb As SwitchBoardOM) As UInteger Implements Primitives.LayoutOM._number_of_switches_from_sb
            ' Only supplies that are not single sources count as switches. A single switch counts
            ' only when the switchboard is coupled before or after. For example, two switches give
            ' 2, while one uncoupled switch gives 0.
            Dim _source_list As CircuitOM() = _sb.Supplies.Store
            Dim _number_of_switches As Integer = _source_list.
                Where(Function(_circuit As CircuitOM) TryCast(_circuit, SingleSourceOM) Is Nothing).Count()
            'return result
            If _number_of_switches > 1 Or _sb._coupled_previously Or _sb._coupled_after Then _
                Return CType(_number_of_switches, UInteger)
            Return 0
        End Function

        Protected Overridable Function _find_number_of_switches_internal(Optional _side As FeederSide = FeederSide.One)
            Dim _number_of_switches As Integer = 0
            ' Nothing is typed as a list of triplets so that the matching overload of
            ' _obtain_managed_dbs is chosen.
            Dim _switch_list As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(CType(Nothing, List(Of Algo.Triplet)), _side, True)
            _switches_from_list(_switch_list, _number_of_switches)
            Return _number_of_switches
        End Function

        ''' <summary>
        ''' The interface call is forwarded to the overridable method, so subclass overrides take
        ''' effect through LayoutOM too.
        ''' </summary>
        Private Function _retrieve_number_of_modules_internal(Optional _side As FeederSide = FeederSide.One) As UInteger
            Return Me._retrieve_number_of_modules(_side)
        End Function

        ''' <summary>
        ''' The root's collection lock bag is marked with this layout and every group below it.
        ''' Displaced objects are registered under that lock.
        ''' </summary>
        Protected Function _begin_displacement() As Guid
            Dim _root As RootContainer = _obtain_root_container()
            'determine the dbs by calling the list collection process root object
            Dim _displacement_bag As Object = _root._lock_dbs_collection()
            If _displacement_bag IsNot Nothing Then
                'create a bag to store db
                Dim _collection As New Wintellect.PowerCollections.Bag(Of CircuitOM)
                'have to mask a feeder as being displaced
                For Each _db As ComparableBaseOM In _root._below_groups_restricted(Me)
                    _collection.Add(CType(_db, CircuitOM))
                Next
                _collection.Add(Me)
                _root._put_displaced_dbs(_collection, CType(_displacement_bag, Guid))
            End If
            Return CType(_displacement_bag, Guid)
        End Function

    End Class
End Namespace
