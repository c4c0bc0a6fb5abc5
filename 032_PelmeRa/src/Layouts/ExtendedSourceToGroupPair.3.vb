Imports PelmeRa.Extensions.ElectricalExtension.Utils
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry
Imports Algo

Namespace Layouts

    ''' <summary>
    ''' This type of extended layout is a direct extended layout. Direct extended layout refers to an extended layout that accepts only one LayoutDependent component.
    ''' These LayoutDependent components are basically LayoutOM components of type <see cref="IncomerOM"/>. Their orientation is relative to the source's orientation.  
    ''' This type of layout can therefore have two different orientations each one associated with a side of the layout system. 
    ''' The orientation of the LayoutDependent component will dictate the direction of the new circuits that will be produced. 
    ''' </summary>
    ''' <typeparam name="SourceType">
    ''' </typeparam>
    ''' <typeparam name="ContainerType">
    ''' The type of <see cref="Group"/> dependents of the layout.
    ''' </typeparam>
    <Serializable()> _
    Public Class ExtendedSourceToGroupPair(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)

        Implements BusBarOM, System.Runtime.Serialization.ISerializable

#Region "Serialization..."

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

            ' The class adds no serialized state of its own. Any new field must be written here
            ' and read back in the deserialization constructor.
            MyBase.GetObjectData(info, context)

        End Sub

        ''' <summary>
        ''' This constructor is needed for ISerializable deserialization; the base restores all
        ''' state.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

            MyBase.New(info, context)

        End Sub

#End Region

#Region "Sides occupied..."

        Public Function _first_side_occupied() As Object

        End Function

        Public Function _second_side_occupied() As Object

        End Function

        ''' <summary>
        ''' identifies the sides of the layout that hold at least one circuit.
        ''' </summary>
        ''' <param name="_side_one">set to true if the first side holds a circuit</param>
        ''' <param name="_side_two">set to true if the second side holds a circuit</param>
        ''' <remarks></remarks>
        Public Sub _sides_occupied(ByRef _side_one As Boolean, ByRef _side_two As Boolean)

            ' The flags are only ever set to True, so callers must pass them in as False.
            For Each _info As PositionInformation In _position_information(False)

                If _info._circuit IsNot Nothing Then

                    If _info._side = VDFTypes.FeederSide.One Then

                        _side_one = True

                    Else

                        _side_two = True

                    End If

                End If

            Next

        End Sub

        ''' <summary>
        ''' obtains the orientation preferred for the conductors based on the sides occupied.
        ''' </summary>
        ''' <param name="_preference_flexible">set to true if no side is occupied</param>
        ''' <param name="_preference_inflexible">set to true if both sides are occupied</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _preferred_orientation_for_conductors(ByRef _preference_flexible As Boolean, ByRef _preference_inflexible As Boolean) As Relative

            Dim _one As Boolean
            Dim _two As Boolean

            ' Each flag starts False because it is a fresh local.
            _sides_occupied(_one, _two)

            If _one Then

                If _two Then

                    ' With both sides occupied there is no single preference; Nothing is returned
                    ' and the inflexible flag is set.
                    _preference_inflexible = True
                    Return Nothing

                End If

                ' With only side one occupied, the first-side orientation is preferred.
                Return Orientation

            End If

            If _two Then

                Return Orientation(1)

            End If

            ' With no side occupied, Nothing is returned and the flexible flag is set.
            _preference_flexible = True
            Return Nothing

        End Function

#End Region

#Region "Second side delegates..."

        Protected Sub _pdraw_conductor_b(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal _atom As CircuitOM)

            ' The runtime type of T2 picks the Algo._mgl pairing: Left and Right use Vertical,
            ' Bottom and Top use Horizontal. Any other type draws nothing. Every routine here
            ' passes FeederSide.Two.
            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _pdraw_conductor_groups_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As LayoutOM, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _pdraw_conductor_groups_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroupsAutoMode(_atoms, _source, _internal_source, pX, pY, _atom, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _playout_distribution_circuits_auto_mode_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As MiviTro.Geometry.Box, ByVal pX As Double, ByVal pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _playout_final_circuit_extension_board_b(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _atom As CircuitOM, ByVal index As UInteger, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As MiviTro.Geometry.Box)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _playout_final_circuits_extension_board_b(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As MiviTro.Geometry.Box)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board_b(ByVal _all_dbs As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal groupbox As MiviTro.Geometry.Box, ByVal pX As Double, ByVal pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _phandle_adjustment_b(ByVal _circuits As IEnumerable(Of CircuitOM), ByVal _box As MiviTro.Geometry.Box, ByVal pX As Double, ByVal pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)

            End If

        End Sub

        Protected Sub _palign_final_circuits_b(ByVal _final_circuits As IEnumerable(Of CircuitOM), ByVal _source As Object)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Protected Sub _pdraw_conductors_groups_auto_mode_b(ByVal _source As LayoutOM, ByVal _managed_dbs As IEnumerable(Of CircuitOM), ByVal _pairs As List(Of Triplet), ByVal _pX As Double, ByVal _pY As Double, ByVal _switchboards_pX As Double, ByVal _switchboards_pY As Double)

            Dim _type As System.Type = T2.GetType()

            If _type Is GetType(Algo.Left) Then

                Algo._mgl(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Right) Then

                Algo._mgl(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Bottom) Then

                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            ElseIf _type Is GetType(Algo.Top) Then

                Algo._mgl(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "Functional Attributes..."

        ''' <summary>
        ''' retrieves the delegate that handles the <see cref="Layout"/> for a given side.
        ''' </summary>
        ''' <param name="_side"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property _func_draw_conductor_groups(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As System.Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)
            Get
                Dim _result As System.Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)

                ' Side one keeps the inherited delegate; any other side gets the side-two
                ' dispatcher.
                If _side = VDFTypes.FeederSide.One Then
                    _result = MyBase._func_draw_conductor_groups(_side)
                Else
                    _result = AddressOf _pdraw_conductor_groups_b

                End If

                Return _result

            End Get

        End Property

        ''' <summary>
        ''' retrieves the orientation of the <see cref="LayoutDependent"/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property Orientation() As Relative
            Get
                Return T1

            End Get

        End Property

        ''' <summary>
        ''' retrieves the orientation that corresponds to a given index.
        ''' This property is therefore created to suit <see cref="FinalCircuit"/> circuits.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property Orientation(ByVal index As UInteger) As Relative
            Get
                Dim _result As Relative

                ' Side one resolves to T1 and side two to T2.
                If _side_one(index) Then
                    _result = T1

                Else
                    _result = T2

                End If

                Return _result

            End Get

        End Property

#End Region

#Region "Constructors..."

        ''' <summary>
        ''' used to clone the layout. 
        ''' </summary>
        ''' <param name="cp"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType))

            MyBase.New(cp)

        End Sub

        ''' <summary>
        ''' Used to clone a layout using a specific <see cref="PelmeRa.Elements.InitializationMethod"/>
        ''' </summary>
        ''' <param name="cp"></param>
        ''' <param name="_initialization_method"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal cp As ExtendedSourceToGroupPair(Of SourceType, ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)

            MyBase.New(cp, _initialization_method)

        End Sub

        ''' <summary>
        ''' used to construct a new layout based on a valid <paramref name="source_kind"/>. 
        ''' By default the value of <see cref="_T1"/> is obtained from the user settings. The user settings determine the initial orientation of a given layout.
        ''' </summary>
        ''' <param name="source_kind"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal source_kind As String)

            MyBase.New(source_kind)

        End Sub

        ''' <summary>
        ''' used to construct a new layout based on a valid <paramref name="source_kind"/>. Creates the new layout with a given orientation set to <paramref name="_T1"/>.
        ''' <paramref name="_T1"/> determines the orientation of the first side of the layout. 
        ''' </summary>
        ''' <param name="source_kind"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Relative)

            MyBase.New(source_kind, _T1)

        End Sub

#End Region

#Region "Orientation..."

        ''' <summary>
        ''' alternates the layout side but keeps the orientation of the underlying <see cref="Internal"/> component.
        ''' This functionality is also known as an "Incomer turn around"
        ''' </summary>
        ''' <remarks>
        ''' The effect of this function is observable both sides of the current <see cref="LayoutOM"/>. In order to access the other side layouts, one has to use the method
        ''' <see cref="LayoutOM.GotoOtherSide()"/>.
        ''' </remarks>
        Public Sub _alternate_incomer_side()

            ' Undo is captured before the incomer is flipped. The forced flag is set first so the
            ' flip is treated as user-chosen.
            _check_undo()
            ForcedIncomerOrientation = True

            Internal._alternate_incomer_side()
            ' Conductors and db labels are rebuilt after the flip, so both sides show the new
            ' incomer side.
            RaiseDrawConductor()
            _recreate_db_labels()

        End Sub

#End Region

#Region "Padding..."

        ''' <summary>
        ''' invoked whenever updating the value of the lowest modules. 
        ''' </summary>
        ''' <returns>the absolute maximum value among the lower managed <see cref="FinalCircuit"/> in the layout 
        ''' and among lower managed <see cref="FinalCircuit"/> in the <see cref="Internal"/>.
        ''' </returns>
        ''' <remarks></remarks>
        Protected Overrides Function _obtain_lower_modules() As Integer

            Dim _pairs As New List(Of Triplet)
            ' The larger of the base lower-module count and the side-two internal count is used;
            ' the pairs list is not needed.
            Return Math.Max(MyBase._obtain_lower_modules(), _obtain_lower_modules_internal(_obtain_managed_dbs(_pairs, _side:=VDFTypes.FeederSide.Two)))

        End Function

        ''' <summary>
        ''' handles the maximum number of modules per side of the layout and performs the appropriate padding.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _padding_adjustment_handler()

            Dim _hlm As Integer = _obtain_lower_modules()
            Dim _max_hl As UInteger = Math.Max(_retrieve_number_of_modules(VDFTypes.FeederSide.One), _retrieve_number_of_modules(VDFTypes.FeederSide.Two))
            Dim _max_hm As UInteger = Math.Max(_find_number_of_switches(VDFTypes.FeederSide.One), _find_number_of_switches(VDFTypes.FeederSide.Two))

            _set_padding_internal(_max_hl, _max_hl, _hlm)

        End Sub

#End Region

#Region "Modify Containers...."

        ''' <summary>
        ''' Transfers elements of the some <see cref="BasicContainer(Of CircuitOM)"/> passed as arguments to the current <see cref="BasicContainer(Of CircuitOM)"/>
        ''' This function is specifically designed to keep the same arrangement of the layout before the operation.
        ''' </summary>
        ''' <param name="_f">A function used to compute the new index</param>
        ''' <param name="_ptr_feeder">The new feeder associated with the layout</param>
        ''' <param name="_from_feeder">The feeder associated with the layout before the operation</param>
        ''' <param name="_atoms">The current <see cref="BasicContainer(Of CircuitOM)"/></param>
        ''' <param name="_managed_switchboards">The list of managed switchboards</param>
        ''' <param name="_all_switchboards">The list of all switchboards</param>
        ''' <param name="_from_atoms">The old <see cref="BasicContainer(Of CircuitOM)"/></param>
        ''' <param name="_from_managed_switchboards">old list of managed switchboards</param>
        ''' <param name="_from_all_switchboards">old list of all switchboards</param>
        ''' <remarks></remarks>
        Protected Sub _modify_containers_internal(ByVal _f As Object, ByRef _ptr_feeder As Object, ByVal _from_feeder As Object, ByRef _atoms As BasicContainer(Of CircuitOM), _
                                                  ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM), _
                                                  ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), _
                                                  ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))

            Dim _circuit As CircuitOM
            Dim _index As Integer
            Dim _from_internal_index As Integer
            Dim _s As FeederSide
            Dim _to_internal_index As Integer
            Dim _F2 As FeederSide
            Dim i As Integer

            For Each gp As PositionInformation In _position_information(False)

                ' Position i is the destination. _f maps it to the source index, and each index is
                ' split into an internal index and a side, so devices can cross sides.
                i = gp._index

                _circuit = _circuit_extended(i, False)

                ' _f is invoked late-bound, so any delegate taking one index and returning an
                ' index fits.
                _index = _f.Invoke(i)

                _from_internal_index = _internal_index(_index)
                _s = _side(_index)

                _to_internal_index = _internal_index(i)
                _F2 = _side(i)

                ' Devices are copied before the circuits are transferred. Both use the same (i,
                ' _f(i)) pair, so each circuit and its devices stay together.
                _ptr_feeder._copy_devices_at(_from_feeder, _to_internal_index, _from_internal_index, _F2, _s, True, False)

                _atoms._transfer_from(_from_atoms, i, _index)
                _managed_switchboards._transfer_from(_from_managed_switchboards, i, _index)
                _all_switchboards._transfer_from(_from_all_switchboards, i, _index)

            Next

        End Sub

        ''' <summary>
        ''' Handles the modification of some <see cref="BasicContainer(Of CircuitOM)"/> to an alternate arrangement.
        ''' An alternate arrangement means that elements are transferred to the current <see cref="BasicContainer(Of CircuitOM)"/> rather than simply
        ''' cloned into the current <see cref="BasicContainer(Of CircuitOM)"/>
        ''' </summary>
        ''' <param name="_f">A functional delegate to compute the new index</param>
        ''' <param name="_ptr_feeder">The new feeder associated with the layout</param>
        ''' <param name="_from_feeder">The feeder associated with the layout before the operation</param>
        ''' <param name="_atoms">The current <see cref="BasicContainer(Of CircuitOM)"/></param>
        ''' <param name="_managed_switchboards">The list of managed switchboards</param>
        ''' <param name="_all_switchboards">The list of all switchboards</param>
        ''' <param name="_from_atoms">The old <see cref="BasicContainer(Of CircuitOM)"/></param>
        ''' <param name="_from_managed_switchboards">old list of managed switchboards</param>
        ''' <param name="_from_all_switchboards">old list of all switchboards</param>
        ''' <remarks></remarks>
        Protected Sub _to_alternating_containers_internal(ByVal _f As Object, ByRef _ptr_feeder As Object, ByVal _from_feeder As Object, ByRef _atoms As BasicContainer(Of CircuitOM), _
                                                              ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM), _
                                                              ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), _
                                                              ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))

            Dim _hl As UInteger = HalfLength() 'obtains the current half length of the layout. 

            ' Any _f passed in is replaced; the alternating mapping over the current half length
            ' is always used.
            _f = Function(_u As UInteger) _new_index_from_old(_u, False, _hl, True, _hl) 'setting the default function _f
            _modify_containers_internal(_f, _ptr_feeder, _from_feeder, _atoms, _managed_switchboards, _all_switchboards, _from_atoms, _from_managed_switchboards, _from_all_switchboards)

        End Sub

        ''' <summary>
        ''' Handles the modification of some <see cref="BasicContainer(Of CircuitOM)"/> to a non-alternate arrangement.
        ''' A non-alternate arrangement means that elements are transferred to the current <see cref="BasicContainer(Of CircuitOM)"/> while keeping the numbering 
        ''' They do not however preserve the same arrangement as the containers that they belong to have)
        ''' The resulting containers are considered to be compact and do not branch out in case the current layout makes use of the ways assignation feature.
        ''' </summary>
        ''' <param name="_f"></param>
        ''' <param name="_ptr_feeder"></param>
        ''' <param name="_from_feeder"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <param name="_from_atoms"></param>
        ''' <param name="_from_managed_switchboards"></param>
        ''' <param name="_from_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Sub _to_non_alternating_containers_internal(ByVal _f As Object, ByRef _ptr_feeder As Object, ByVal _from_feeder As Object, ByRef _atoms As BasicContainer(Of CircuitOM), _
                                                              ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM), _
                                                              ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), _
                                                              ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))

            Dim _hl As UInteger = HalfLength() 'obtains the current half length of the layout

            ' Any _f passed in is replaced; the non-alternating mapping over the current half
            ' length is always used.
            _f = Function(_u As UInteger) _new_index_from_old(_u, True, _hl, False, _hl) 'setting the default function _f
            _modify_containers_internal(_f, _ptr_feeder, _from_feeder, _atoms, _managed_switchboards, _all_switchboards, _from_atoms, _from_managed_switchboards, _from_all_switchboards)

        End Sub

        ''' <summary>
        ''' Handles the modification of some <see cref="BasicContainer(Of CircuitOM)"/> to an alternate arrangement using the current 
        ''' <see cref="BasicContainer(Of CircuitOM)"/> as the containers to be transferred from
        ''' </summary>
        ''' <param name="_f"></param>
        ''' <param name="_ptr_feeder"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Sub _to_alternating_containers(ByRef _f As Object, ByRef _ptr_feeder As Object, ByRef _atoms As BasicContainer(Of CircuitOM), _
                                                 ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))

            Dim _hl As UInteger = HalfLength()

            _f = Function(_u As UInteger) _new_index_from_old(_u, False, _hl, True, _hl)
            _ptr_feeder = Internal._clone()
            ' The output containers start as shallow copies and are then filled by transfer from
            ' the live List and switchboard lists. The live containers are only read from here.
            _atoms = List.ShallowCopy
            _managed_switchboards = List.ShallowCopy
            _all_switchboards = List.ShallowCopy
            _modify_containers_internal(_f, _ptr_feeder, Internal, _atoms, _managed_switchboards, _all_switchboards, List, ListSwitchboards, ListAllSwitchboards)

        End Sub

        ''' <summary>
        ''' Handles the modification into a non alternate arrangement of the current <see cref="BasicContainer(Of CircuitOM)"/>
        ''' </summary>
        ''' <param name="_f"></param>
        ''' <param name="_ptr_feeder"></param>
        ''' <param name="_feeder_clone"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Sub _to_non_alternating_containers(ByRef _f As Object, ByRef _ptr_feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), _
                                                     ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))

            Dim _hl As UInteger = HalfLength()

            _f = Function(_u As UInteger) _new_index_from_old(_u, True, _hl, False, _hl)
            _ptr_feeder = Internal._clone()
            _atoms = List.ShallowCopy
            _managed_switchboards = List.ShallowCopy
            _all_switchboards = List.ShallowCopy
            _modify_containers_internal(_f, _ptr_feeder, Internal, _atoms, _managed_switchboards, _all_switchboards, List, ListSwitchboards, ListAllSwitchboards)
            ' The caller also gets a second clone of the rearranged feeder, separate from
            ' _ptr_feeder.
            _feeder_clone = _ptr_feeder._clone

        End Sub

        ''' <summary>
        ''' responsible for transferring <see cref="CircuitOM"/> contained in some <see cref="BasicContainer(Of CircuitOM)"/> to the current <see cref="BasicContainer(Of CircuitOM)"/>
        ''' </summary>
        ''' <param name="_from_atoms"></param>
        ''' <param name="_from_managed_switchboards"></param>
        ''' <param name="_from_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Sub _clone_containers _
                      (ByRef _from_atoms As BasicContainer(Of CircuitOM), ByRef _from_managed_switchboards As BasicContainer(Of CircuitOM), ByRef _from_all_switchboards As BasicContainer(Of CircuitOM))

            ' Each position keeps its index; only the container it lives in changes.
            For _u As Integer = 0 To Atoms.Length - 1

                List._transfer_from(_from_atoms, _u, _u)
                ListSwitchboards._transfer_from(_from_managed_switchboards, _u, _u)
                ListAllSwitchboards._transfer_from(_from_all_switchboards, _u, _u)

            Next

        End Sub

        ''' <summary>
        ''' responsible for copying the devices of each position of the current feeder.
        ''' </summary>
        ''' <param name="_feeder">The feeder to clone the devices from</param>
        ''' <remarks></remarks>
        Protected Sub _clone_devices(ByVal _feeder As Object)

            Dim _index As Integer
            Dim _F1 As FeederSide

            For _idx As Integer = 0 To Atoms.Length - 1

                _index = _internal_index(_idx)
                _F1 = _side(_idx)
                Internal._copy_devices_at(_index, _index, _F1, _F1, True, False)

            Next

        End Sub

#End Region

#Region "_post_shift_op..."

        ''' <summary>
        ''' used to handle the indexes of the <see cref="CircuitOM"/> and the <see cref="SwitchBoardOM"/> when an alternating arrangement is present.
        ''' </summary>
        ''' <param name="_f">A delegate to compute the new indexes of the components that have changed from one container to another.</param>
        ''' <param name="_start_index">The start index of the shift operation</param>
        ''' <param name="_stop_index">The stop index of the shift operation</param>
        ''' <param name="_step">The effective shift step</param>
        ''' <param name="_atoms">The layout list</param>
        ''' <param name="_managed_switchboards">The managed switchboards</param>
        ''' <param name="_all_switchboards">All the switchboards</param>
        ''' <remarks></remarks>
        Protected Overridable Sub _post_shift_op_indexes_for_alternating_arrangement _
        (ByVal _f As Object, ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, _
         ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM), _
         Optional ByVal _finish As Boolean = True)

            Dim _lo As LayoutOM
            Dim _from_index As UInteger
            Dim _to_index As UInteger
            Dim _sb As SwitchBoardOM

            ' The loop walks from _start_index toward _stop_index + _step, opposite to the shift
            ' direction. For example, start 5, stop 2, step 1 visits 5, 4, 3. A zero _step gives
            ' Step 0, which never ends, so _step must not be zero.
            For _u As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)

                _lo = TryCast(_atoms(_u), LayoutOM)

                ' Switchboards are skipped here and reported once, in the second pass over
                ' _all_switchboards.
                If _lo IsNot Nothing AndAlso Not (TypeOf _lo Is SwitchBoardOM) Then

                    _from_index = _u
                    ' The item now at _u came from _u - _step. Both indexes go through _f before
                    ' being reported, so the dependent sees positions in the mapped arrangement.
                    ' The difference must stay non-negative to fit in a UInteger.
                    _to_index = _u - _step
                    _lo._handle_change_of_index(Me, _f.Invoke(_to_index), _f.Invoke(_from_index))

                End If

            Next

            For _u As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)

                _sb = _all_switchboards(_u)

                If _sb IsNot Nothing Then

                    _from_index = _u
                    _to_index = _u - _step
                    _sb._handle_change_of_index(Me, _f.Invoke(_to_index), _f.Invoke(_from_index))

                End If

            Next

        End Sub

        Protected Function _post_shift_op_orientation_for_alternating_arrangement _
        (ByVal _f As Object, ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), _
         ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM)) As List(Of CircuitOM)

            Dim _cp As CircuitOM
            Dim _result As New List(Of CircuitOM)
            Dim _new_index As Integer
            Dim _m As LayoutOM
            Dim _filtered_result As New List(Of CircuitOM)

            For index As Integer = _start_index To _stop_index + _step Step Math.Sign(-_step)

                _cp = ExtendedSourceToGroupPair(Of SourceType, ContainerType)._circuit_extended_from_containers(index, _atoms, _managed_switchboards, _all_switchboards, False)

                If _cp IsNot Nothing Then

                    _new_index = index - _step

                    ' Only circuits whose mapped side differs before and after the shift are
                    ' collected. Circuits that stay on their side keep their layout.
                    If _side(_f.Invoke(_new_index)) <> _side(_f.Invoke(index)) Then '' no need of repeating the layout algorithm for CircuitOM that have not changed side.

                        _m = TryCast(_cp, LayoutOM)

                        If _m IsNot Nothing Then

                            ' A circuit that changes side leaves manual mode, so it can be laid
                            ' out automatically on its new side.
                            CType(_m, CircuitOM).IsManualMode = False

                            ' A layout is collected only when its current orientation type equals
                            ' the orientation at the mapped index - _step.
                            If _m.Orientation.GetType() Is Orientation(_f.Invoke(_new_index)).GetType() Then

                                _filtered_result.Add(_m)

                            End If

                        Else

                            _filtered_result.Add(_cp)

                        End If

                    End If

                End If

            Next

            Return _filtered_result

        End Function

        Protected Overrides Sub _post_shift_op _
            (ByVal _from_function As Object, ByVal _feeder As Object, ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, _
             ByVal _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), _
             ByVal _all_switchboards As BasicContainer(Of CircuitOM))

            ' For a non-alternating arrangement the base shift is used. Only non-switchboard db
            ' nodes whose kind is not "0" then reorient the circuits that changed side.
            If Not Internal.Alternating Then

                MyBase._post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)

                If TypeOf Me.TreeNode Is db Then

                    Dim _t_node As db = TreeNode

                    If Not _t_node.isSwitchboard AndAlso Not _t_node.kind = "0" Then

                        Dim _tmp_res As List(Of CircuitOM) = _post_shift_op_orientation_for_alternating_arrangement _
                                                             (_from_function _
                                                             , _shift_index _
                                                             , _real_index _
                                                             , _effective_shift_step _
                                                             , _atoms _
                                                             , _managed_switchboards _
                                                             , _all_switchboards _
                                                              )

                        ReorientateDependentsInclusive(_tmp_res)

                    End If

                End If

            Else

                ' The index notifications and the orientation list both read the pre-shift
                ' containers. They must run before _modify_containers_internal rewrites List and
                ' the switchboard lists from them.
                _post_shift_op_indexes_for_alternating_arrangement _
                (_from_function, _shift_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)

                Dim _tmp_res As List(Of CircuitOM) = _post_shift_op_orientation_for_alternating_arrangement _
                                                     (_from_function _
                                                     , _shift_index _
                                                     , _real_index _
                                                     , _effective_shift_step _
                                                     , _atoms _
                                                     , _managed_switchboards _
                                                     , _all_switchboards _
                                                      )

                _modify_containers_internal _
                (_from_function, Internal, _feeder, List, ListSwitchboards, ListAllSwitchboards, _atoms, _managed_switchboards, _all_switchboards)

                ' After the containers are rewritten, coordinates and switchboard indexes are
                ' reset. Only then are the collected circuits reoriented.
                List._reset_coords_no_order(0, Nothing)
                _reset_switchboards_indexes_internal(List, ListSwitchboards, ListAllSwitchboards, True)
                ReorientateDependentsInclusive(_tmp_res)

            End If

        End Sub

        ''' <summary>
        ''' Responsible for handling change of index operations after a move operation
        ''' </summary>
        ''' <param name="_from_function"></param>
        ''' <param name="_feeder"></param>
        ''' <param name="_shift_index"></param>
        ''' <param name="_free_index"></param>
        ''' <param name="_real_index"></param>
        ''' <param name="_effective_shift_step"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub _post_move_op _
        (ByVal _from_function As Object, ByVal _feeder As Object, _
         ByVal _shift_index As Integer, ByVal _free_index As Integer, ByVal _real_index As Integer, _
         ByVal _effective_shift_step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), _
         ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))

            _post_shift_op _
            (_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _
             _managed_switchboards, _all_switchboards)

        End Sub

#End Region

#Region "_pre_shift_op..."

        ''' <summary>
        ''' Invoked before any shift operation. corrects the containers in cases of a non alternate arrangement. 
        ''' This helps the shift operation maintain the left-right orientation of the components.
        ''' </summary>
        ''' <param name="_to_function"></param>
        ''' <param name="_from_function"></param>
        ''' <param name="_feeder"></param>
        ''' <param name="_feeder_clone"></param>
        ''' <param name="_atoms"></param>
        ''' <param name="_managed_switchboards"></param>
        ''' <param name="_all_switchboards"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), _
                                              ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))

            If Not Internal.Alternating Then

                MyBase._pre_shift_op(_to_function, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)

            Else

                'insures that we are serving a non alternating arrangement after the shift operation. 
                Dim _hl As UInteger = HalfLength()

                ' For an alternating arrangement, _from_function is set to the alternating
                ' mapping. The containers are then handed back converted to the non-alternating
                ' arrangement, so the shift runs on that arrangement.
                _from_function = Function(_u As UInteger) _new_index_from_old(_u, False, _hl, True, _hl)
                _to_non_alternating_containers(_to_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)

            End If

        End Sub

#End Region

#Region "_find_node_index_for_shift..."

        ''' <summary>
        ''' obtains the node index for shift. 
        ''' </summary>
        ''' <param name="_free_index">the free index where dependents may increment</param>
        ''' <param name="_atoms">the layout list</param>
        ''' <returns>an integer representing the index of the node corresponding to the item shift operation</returns>
        ''' <remarks></remarks>
        Protected Overrides Function _find_node_index_for_shift(ByVal _free_index As Integer, ByVal _atoms As BasicContainer(Of CircuitOM)) As Object

            If Not Internal.Alternating Then

                Return MyBase._find_node_index_for_shift(_free_index, _atoms)

            Else

                ' For an alternating arrangement the node is found from the real index over
                ' _atoms.
                Return Me._find_node_index_from_real_index_internal(_free_index, Nothing, _atoms, True)

            End If

        End Function

#End Region

#Region "_fill_final_circuits..."

        ''' <summary>
        ''' responsible for correcting the extensions within a given feeder
        ''' </summary>
        ''' <param name="_bottom">the starting index that we need to take into consideration as a starting point</param>
        ''' <param name="_top">The top index where we need to stop checking for consistency</param>
        ''' <param name="_side"></param>
        ''' <remarks></remarks>
        Protected Sub _fill_extensions_container_lu(ByVal _bottom As Integer, ByVal _top As Integer, ByVal _side As VDFTypes.FeederSide)

            ' The upper bound is exclusive. Extension slots are numbered from _bottom, so side two
            ' with a half of 6 and length 12 fills slots 0..5 from indexes 6..11.
            For _u As Integer = _bottom To _top - 1 '' otherwise we could do an extra assignation, if the two halves are not equal in width

                Dim _fc As LayoutOM = TryCast(_circuit_extended(_u, False), LayoutOM)

                ' Only acting extensions not hidden for presentation are registered. Every other
                ' slot has its extension removed, so stale entries do not survive.
                If _fc IsNot Nothing AndAlso _fc._acting_extension AndAlso Not _fc._hidden_for_presentation_mode Then

                    Internal.Extension(_u - _bottom, _side) = _fc.Internal

                Else

                    Internal._remove_extension_at(_u - _bottom, _side)

                End If

            Next

        End Sub

        ''' <summary>
        ''' responsible for handling the extensions on the second side
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _fill_extensions_container_side_two()

            _fill_extensions_container_lu(HalfLength(), Atoms.Length, FeederSide.Two)

        End Sub

        ''' <summary>
        ''' responsible for handling the extensions on the first side.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _fill_extensions_container_side_one()

            _fill_extensions_container_lu(0, HalfLength(), FeederSide.One)

        End Sub

        ''' <summary>
        ''' handles the assignation of LayoutOM into the extensions board
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _fill_extensions_container()

            _fill_extensions_container_side_one()
            _fill_extensions_container_side_two()

        End Sub

        ''' <summary>
        ''' handles the assignation of LayoutOM into the <paramref name="_side"/> Extension board
        ''' </summary>
        ''' <param name="_side">Identifies whether we are trying to search the first or the second side.</param>
        ''' <remarks></remarks>
        Public Overrides Sub _fill_extensions_container _
            (ByVal _side As VDFTypes.FeederSide)

            If _side = VDFTypes.FeederSide.One Then

                _fill_extensions_container_side_one()

            Else

                _fill_extensions_container_side_two()

            End If

        End Sub

#End Region

#Region "Operations..."

        ''' <summary>
        ''' When we are operating on containers, some operations are not performed using the current container, rather some other container embedded into
        ''' the current container. 
        ''' In this case, indexes are no longer identical and we therefore use a new convenient index to refer to the underlying index in the embedded container.
        ''' </summary>
        ''' <param name="index">A convenient index used by a vdf user</param>
        ''' <returns>An integer representing the underlying real index of the embedded container used by this type of function</returns>
        ''' <remarks></remarks>
        Public Overrides Function _internal_index(index As UInteger) As UInteger

            Dim _hl As UInteger = HalfLength()

            ' The two halves share one index space: [0, HalfLength) is side one, and the rest is
            ' side two shifted down by HalfLength. For example, with a half of 6, index 8 maps to
            ' 2 and index 3 stays 3.
            If index >= _hl Then

                Return index - _hl

            Else

                Return index

            End If

        End Function

        ''' <summary>
        ''' simply replaces an extension with a given <see cref="CircuitOM"/>. 
        ''' By replacing we mean, eliminating the given extension from the list if it is already present and moving the source circuit to be extended to 
        ''' the partition next to the extended circuit.
        ''' </summary>
        ''' <param name="extension">The extended circuit. The extended circuit should be present in the <see cref="BaseLayoutOM.Atoms"/> list of circuits. otherwise, vdf will ignore the request</param>
        ''' <remarks></remarks>
        Public Overrides Sub _replace_extension(ByVal extension As CircuitOM)

            Dim _hl As UInteger = HalfLength()
            Dim idx As Integer = Atoms.IndexOf(extension)

            If _side_one(idx) Then

                MyBase._replace_extension(extension)

            Else

                ' On side two the extension is placed at the internal index, then the layout is
                ' updated and relaid out.
                Internal._place_extension(_internal_index(idx), FeederSide.Two)
                Update()
                _RunLayout(True)
                RaiseNeedLayout()

            End If

        End Sub

        Protected Overrides Sub _extend_internal(ByVal _extension As CircuitOM, ByVal index As UInteger, ByVal _layout_guid As System.Guid, ByVal _regrow_guid As System.Guid, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' The extension goes onto the half that owns index, at the internal index.
            If _side_one(index) Then
                Internal._extend(_extension.Internal, _internal_index(index))
            Else
                Internal._extend(_extension.Internal, _internal_index(index), VDFTypes.FeederSide.Two)
            End If

            ' Layout and regrow are re-enabled with the guids handed in by the caller.
            EnableLayout(_layout_guid)
            EnableRegrow(_regrow_guid)

            ' No regrow happens while copying. In compacted mode the connections for the
            ' extension's phase at that position are also reset.
            If Not Copying Then

                Regrow()

                If CompactedMode Then

                    _reset_connections_from_phase(_internal_index(index), _extension.Phase, _side(index))

                End If

            End If

        End Sub

        ''' <summary>
        ''' Used to correct a given function based on the side of the layout that we need to operate. 
        ''' </summary>
        ''' <param name="index">The index used to determine the side that we need to work on. More importantly, the offset that we set in order to compute the result of the function 
        ''' (in case the function _f is implemented that way)</param>
        ''' <param name="_inner_index">The internal index. Inner index is simpler as an implementation, because we can always use <see cref="LayoutOM.Internal"/> since 
        ''' <see cref="ExtendedSourceToGroupPair(Of SourceType, ContainerType)"/> uses always the internal index.</param>
        ''' <param name="_offset"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _local_indexes(ByVal index As UInteger, ByRef _inner_index As UInteger, ByRef _offset As UInteger) As Object

            ' _offset is set only for side-two indexes. Side one leaves it untouched, so callers
            ' pass a fresh zero variable. For example, with a half of 6, index 8 gives an inner
            ' index of 2 and an offset of 6, while index 3 gives 3 and leaves the offset at 0.
            _inner_index = _internal_index(index)

            If index <> _inner_index Then

                _offset = HalfLength()

            End If

        End Function

        ''' <summary>
        ''' identifies the side by returning a boolean value
        ''' </summary>
        ''' <param name="index">an index to be identified</param>
        ''' <returns>true if the <paramref name="index"/> belongs to the first side. False otherwise.</returns>
        ''' <remarks></remarks>
        Protected Function _side_one(ByVal index As UInteger) As Boolean

            ' This is the single boundary every side decision in the layout relies on.
            Return index < HalfLength()

        End Function

#End Region

#Region "Analysis..."

        Public Overrides ReadOnly Property LayoutOrientation() As System.Type
            Get
                Return T1.GetType()

            End Get

        End Property

        ''' <summary>
        ''' Elements are read from the whole list, not from one half.
        ''' </summary>
        Public Overrides ReadOnly Property ElementFromStore(ByVal idx As Integer) As CircuitOM
            Get
                Return Atoms.ElementAt(idx)

            End Get

        End Property

        Public Overrides ReadOnly Property Collapsed(ByVal idx As Integer) As Boolean
            Get
                Return CBool(Atoms(idx))

            End Get

        End Property

        Public Overrides ReadOnly Property Cumulative() As Algo.Cumulative
            Get
                Return Algo._cumulative(T1)

            End Get

        End Property

        ''' <summary>
        ''' Obtains the gPoint pivot from a given side
        ''' </summary>
        ''' <param name="side">The <see cref="FeederSide"/> from which the pivot may be determined. It is essential for the sake of defining the orientation.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function Pivot(ByVal side As VDFTypes.FeederSide) As MiviTro.Geometry.gPoint

            Dim _filter As IEnumerable(Of CircuitOM)
            Dim _result As List(Of CircuitOM)
            Dim _triplet As List(Of Triplet)
            Dim _orientation As Object

            ' The side selects between T1 and T2 for the pivot.
            If side = VDFTypes.FeederSide.One Then

                _orientation = T1

            Else

                _orientation = T2

            End If

            _result = _obtain_managed_dbs(_triplet, side, True)

            ' CType to LayoutOM requires every managed db to be a LayoutOM. And evaluates both
            ' conditions for each circuit. Acting extensions and manual-mode circuits do not move
            ' the pivot.
            _filter = From circuit As CircuitOM In _result
                      Where Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode

            Return Pivot(_filter, _orientation)

        End Function

        ''' <summary>
        ''' Obtains the total number of modules based on the side of the <see cref="LayoutOM"/>
        ''' </summary>
        ''' <param name="side">The side from which the modules should be retrieved from</param>
        ''' <value></value>
        ''' <returns>the total number of modules present on the given <paramref name="side"/></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger
            Get

                ' Compacted mode counts modules with the alternate routine; both modes count only
                ' the requested half.
                If CompactedMode Then

                    If side = VDFTypes.FeederSide.One Then

                        Return _total_number_of_modules_alt_internal(FirstHalf(), FirstHalfSwitchboards())

                    Else

                        Return _total_number_of_modules_alt_internal(SecondHalf(), SecondHalfSwitchboards())

                    End If

                Else

                    If side = VDFTypes.FeederSide.One Then

                        Return _total_number_of_modules_internal(FirstHalf(), FirstHalfSwitchboards())

                    Else

                        Return _total_number_of_modules_internal(SecondHalf(), SecondHalfSwitchboards())

                    End If

                End If

            End Get

        End Property

#End Region

#Region "IOperatorHelper..."

        ''' <summary>
        ''' nothing to do for extended layout case
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub _handle_orientation_for_presentation_mode()

        End Sub

#Region "Add V1..."

        Public Overrides Sub Add(ByVal who As CircuitOM)

            ' A circuit meeting the extension condition becomes an extension instead of taking a
            ' position of its own.
            If _condition_for_extension(who) Then

                Extend(who)

            Else

                ' Without an explicit index, the circuit takes the first index free for its phase.
                Dim idx As UInteger = _first_available_index(who.Phase)

                MyBase._Add(who, idx)

            End If

        End Sub

        Public Overrides Sub Add(ByVal who As CircuitOM, idx As UInteger)

            If _condition_for_extension(who) Then

                Extend(who, idx)

            Else

                ' The circuit is oriented for its target side before the base add inserts it.
                _ReorientateDependent(who, idx)

                MyBase._Add(who, idx)

            End If

        End Sub

        Public Overrides Sub Paste(who As CircuitOM)

            Dim idx As UInteger = _first_available_index(who.Phase)

            MyBase._Paste(who, idx)

        End Sub

        Public Overrides Sub Paste(who As CircuitOM, idx As UInteger)

            ' Orientation and Update happen before the paste, so the pasted circuit arrives
            ' already matching its side.
            _ReorientateDependent(who, idx)
            who.Update()
            MyBase._Paste(who, idx)

        End Sub

#End Region

#Region "Remove V1..."

        Public Overrides Sub Remove _
            (ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True, _
             Optional ByVal dispose As Boolean = True)

            Dim _idx As Integer = Atoms.IndexOf(where)
            Dim _layout_dependents As Boolean

            ' A circuit not in Atoms is ignored and nothing is regrown.
            If _idx >= 0 Then

                ' An extension is detached from the device manager on its own side before the
                ' circuit is removed.
                If _condition_for_extension(where) Then

                    _layout_dependents = True

                    Dim _summary As UInteger = HalfLength()

                    If _side_one(_idx) Then

                        Internal._remove_extension_at(_internal_index(_idx))

                    Else

                        Internal._remove_extension_at(_internal_index(_idx), VDFTypes.FeederSide.Two)

                    End If

                End If

                ' The phase is read before _Remove, which may dispose where.
                Dim _phase As Phase = where.Phase

                If remove_devices Then

                    If _side_one(_idx) Then

                        RemoveAllDevices(_internal_index(_idx), _phase, VDFTypes.FeederSide.One)

                    Else

                        RemoveAllDevices(_internal_index(_idx), _phase, VDFTypes.FeederSide.Two)

                    End If

                End If

                MyBase._Remove(where, CUInt(_idx), dispose)

            End If

            ' A regrow is needed only when an extension was removed.
            If _layout_dependents Then Regrow()

        End Sub

        Public Overrides Sub Remove _
            (ByVal idx As UInteger, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)

            Dim _layout_dependents As Boolean

            If _condition_for_extension(Atoms(idx)) Then

                _layout_dependents = True

                Dim _summary As UInteger = HalfLength()

                If _side_one(idx) Then

                    Internal._remove_extension_at(_internal_index(idx))

                Else

                    Internal._remove_extension_at(_internal_index(idx), VDFTypes.FeederSide.Two)

                End If

            End If

            ' The phase is read while Atoms(idx) is still in the list.
            Dim _phase As Phase = Atoms.ElementAt(idx).Phase
            Dim _summary2 As UInteger = HalfLength()

            If remove_devices Then

                If _side_one(idx) Then

                    RemoveAllDevices(_internal_index(idx), _phase, VDFTypes.FeederSide.One)

                Else

                    RemoveAllDevices _
                        (_internal_index(idx), _phase, VDFTypes.FeederSide.Two)

                End If

            End If

            MyBase._Remove(Atoms(idx), idx, dispose)

            If _layout_dependents Then Regrow()

        End Sub

        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True)

            Dim _idx As Integer = Atoms.IndexOf(where)
            Dim _layout_dependents As Boolean
            Dim _phase As Phase
            Dim _summary As UInteger

            If _condition_for_extension(where) Then

                _layout_dependents = True

                _summary = HalfLength()

                If _side_one(_idx) Then

                    Internal._remove_extension_at(_internal_index(_idx))

                Else

                    Internal._remove_extension_at(_internal_index(_idx), VDFTypes.FeederSide.Two)

                End If

            End If

            ' The phase is read before _Cut takes the circuit out.
            _phase = where.Phase

            If remove_devices Then

                If _side_one(_idx) Then

                    RemoveAllDevices(_internal_index(_idx), _phase, VDFTypes.FeederSide.One)

                Else

                    RemoveAllDevices(_internal_index(_idx), _phase, VDFTypes.FeederSide.Two)

                End If

            End If

            MyBase._Cut(where)

            If _layout_dependents Then Regrow()

        End Sub

#End Region

#Region "Increase Ways..."

        Protected Overrides Sub _increase_ways_value_internal _
            (ByVal dbNode As db, ByVal oldWaysValue As Integer, ByRef newWaysValue As Integer, ByVal _switchboard As SwitchBoardOM, ByVal _side As VDFTypes.FeederSide)

            Dim _min_m As Integer

            If Internal.Alternating Then

                ' An alternating arrangement always grows by one pair, for example 10 ways become
                ' 12.
                newWaysValue = oldWaysValue + 2

            ElseIf _side = VDFTypes.FeederSide.One Then

                Dim _phase As Phase = _switchboard.Phase
                Dim _n As UInteger = _num_from_phase(Phase)

                ' _min_m starts at 0 and stops at the first index available for the switchboard's
                ' phase. If none is found it ends at Atoms.Length.
                For _min_m = _min_m To Atoms.Length - 1

                    If _available_index(_min_m, _phase) Then

                        Exit For

                    End If

                Next

                ' Ways are counted in pairs, rounded up to cover the first free position. For
                ' example, a first free index of 7 with a divisor of 3 gives (Floor(7 / 3) + 1) *
                ' 2 = 6.
                Dim _tmpb As Double = Math.Floor(_min_m / _n) + 1
                newWaysValue = _tmpb * 2

            Else

                ' Side two grows from the old value, for example 5 ways become (5 + 1) * 2 = 12.
                newWaysValue = (oldWaysValue + 1) * 2

            End If

            dbNode.ways_value = newWaysValue

        End Sub

#End Region

#End Region

#Region "Create Position..."

        Protected Sub _find_available_index_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)

            Dim _sbi As Integer = _switchboard.Supplies.IndexOf(Me)
            Dim _side As VDFTypes.FeederSide = _side_from_switchboard(_switchboard)
            Dim _phase As Phase = _switchboard.Phase
            Dim _n As UInteger = _num_from_phase(_phase)
            Dim _found As Boolean = False

            If _side = VDFTypes.FeederSide.One Then

                ' Side one searches [0, HalfLength) and side two searches [HalfLength,
                ' Atoms.Length). _index is left on the first free position.
                For _index = 0 To HalfLength() - 1

                    _found = _available_index(_index, _phase)

                    If _found Then Exit For

                Next

            Else

                For _index = HalfLength() To Atoms.Length - 1

                    _found = _available_index(_index, _phase)

                    If _found Then Exit For

                Next

            End If

            ' If the side has no free index for the phase, the ways are increased and the search
            ' repeats. It ends only once the increase makes an index free.
            If Not _found Then

                _increase_ways_value(_switchboard, _side)
                _find_available_index_for_switchboard(_index, _switchboard)

            End If

        End Sub

        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)

            _find_available_index_for_switchboard(_index, _switchboard)

        End Sub

#End Region

#Region "Dependents..."

        ''' <summary>
        ''' Layouts all <see cref="LayoutDependent"/> components that are present inside the current layout (excluding embedded <see cref="LayoutOM"/> components whose 
        ''' <see cref="CircuitOM.NoLayoutDependents"/> is set to true)
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub _layout_dependents()

            ' Each half gets dependent layout with its own side flag: True for side one and False
            ' for side two.
            Dim _half_length As UInteger = HalfLength()
            Dim _item As CircuitOM

            For idx As Integer = 0 To _half_length - 1

                _item = _circuit(idx)

                If _item IsNot Nothing Then

                    _layout_dependents_internal(_item, True)

                End If

            Next

            For idx As Integer = _half_length To Atoms.Length - 1

                _item = _circuit(idx)

                If _item IsNot Nothing Then

                    _layout_dependents_internal(_item, False)

                End If

            Next

        End Sub

        ''' <summary>
        ''' reorientates the dependent component
        ''' </summary>
        ''' <param name="who"></param>
        ''' <param name="idx"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub _ReorientateDependent(ByVal who As CircuitOM, ByVal idx As UInteger)

            ' NoLayoutDependents is a one-shot flag: it is cleared and this reorientation is
            ' skipped.
            If who.NoLayoutDependents Then

                who.NoLayoutDependents = False
                Exit Sub

            End If

            If _side_one(idx) Then

                If Not TypeOf who Is LayoutOM Then

                    ' Circuits that are not layouts take the side's figure from the device
                    ' manager's ECS matrix.
                    who.LayoutDependentFigure(Internal.ECSMatrix, VDFTypes.FeederSide.One)

                ElseIf Not who.RetainOrientation Or Helper._is_extension(who) Then

                    Dim _db As db = who.TreeNode

                    ' A stored ECS matrix is used once; OrientationAvailable is cleared so the
                    ' next reorientation falls back to _make_orientation_same.
                    If _db.OrientationAvailable Then

                        Me._make_orientation(who, _db._ecs_matrix)
                        _db.OrientationAvailable = False

                    Else

                        Me._make_orientation_same(who, False, False)

                    End If

                Else

                    ' RetainOrientation is one-shot: the orientation is kept this time and the
                    ' flag is cleared.
                    who.RetainOrientation = False

                End If

                Dim _required_relayout As Boolean

                ' A circuit on another non-null layer is not relaid out, unless it is a copy that
                ' is not a switchboard.
                If who.Layer(False) IsNot Nothing AndAlso who.Layer(False) IsNot Layer(False) Then

                    _required_relayout = False

                Else

                    _required_relayout = True

                End If

                If Not _required_relayout AndAlso who.Copy AndAlso Not TypeOf who Is SwitchBoardOM Then _required_relayout = True

                If _required_relayout Then _
                    who.LayoutDependentReceiver(T1)

            Else

                Dim _required_relayout As Boolean

                If Not TypeOf who Is LayoutOM Then

                    who.LayoutDependentFigure(Internal.ECSMatrix, VDFTypes.FeederSide.Two)

                ElseIf Not who.RetainOrientation Or Helper._is_extension(who) Then

                    Dim _db As db = who.TreeNode

                    If _db.OrientationAvailable Then

                        Me._make_orientation(who, _db._ecs_matrix)
                        _db.OrientationAvailable = False

                    Else

                        ' The second argument is True only for side two.
                        Me._make_orientation_same(who, True, False)

                    End If

                Else

                    who.RetainOrientation = False

                End If

                If who.Layer(False) IsNot Nothing AndAlso who.Layer(False) IsNot Layer(False) Then

                    _required_relayout = False

                Else

                    _required_relayout = True

                End If

                If Not _required_relayout AndAlso who.Copy AndAlso Not TypeOf who Is SwitchBoardOM Then _required_relayout = True

                If _required_relayout Then _
                    who.LayoutDependentReceiver(T2)

            End If

            ' Update runs on every path that was not skipped by NoLayoutDependents.
            who.Update()

        End Sub

#End Region

#Region "Page, Restore..."

        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing)

            Dim _idx As Integer = _index_of_incl(circuit)
            Dim _i As UInteger
            Dim _j As UInteger
            ' _i is the index inside the half and _j is 0 on side one or HalfLength on side two.
            _local_indexes(_idx, _i, _j)

            '' Delegating to base class.
            MyBase.Page(circuit, _idx, force_layer)

            Dim _hl As UInteger = HalfLength()

            If _side_one(_idx) Then

                ' The offset passed is 0 for side one and HalfLength for side two, matching what
                ' _local_indexes returns.
                MyBase._PageInternal(_i, circuit, 0, VDFTypes.FeederSide.One)

            Else

                MyBase._PageInternal(_i, circuit, _hl, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Restore(ByVal circuit As CircuitOM)

            Dim _idx As Integer = _index_of_incl(circuit)

            Dim _i As UInteger
            Dim _j As UInteger
            _local_indexes(_idx, _i, _j)
            '' Delegating to base class.
            MyBase.Restore(circuit, _idx)

            If _side_one(_idx) Then

                Me._Restore(_i, _j, VDFTypes.FeederSide.One)

            Else

                Me._Restore(_i, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Restore(ByVal index As UInteger)

            Dim circuit As CircuitOM = _circuit(index)
            Dim _i As UInteger
            Dim _j As UInteger
            _local_indexes(index, _i, _j)
            '' Delegating to base class.
            MyBase.Restore(circuit, index)

            If _side_one(index) Then

                Me._Restore(_i, _j, VDFTypes.FeederSide.One)

            Else

                Me._Restore(_i, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Collapse(ByVal index As UInteger)

            Dim circuit As CircuitOM = _circuit(index)

            ' The phase is captured before the base collapse and is then used to collapse the
            ' internal position.
            Dim _phase As Phase = circuit.Phase

            MyBase.Collapse(index)

            If _side_one(index) Then

                MyBase._CollapseInternal(_internal_index(index), _phase, VDFTypes.FeederSide.One)

            Else

                MyBase._CollapseInternal(_internal_index(index), _phase, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub _CollapseNoLayout(ByVal index As UInteger)

            ' The base collapse runs before the circuit and phase are read.
            MyBase.Collapse(index)

            Dim circuit As CircuitOM = _circuit(index)

            Dim _phase As Phase = circuit.Phase

            If _side_one(index) Then

                MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, VDFTypes.FeederSide.One)

            Else

                MyBase._CollapseInternalNoLayout(_internal_index(index), _phase, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overrides Sub Expand(ByVal index As UInteger)
            '' Delegating to base class.
            MyBase.Expand(index)

            Dim _inner_index As UInteger
            Dim _i As UInteger

            ' The inner index and offset feed the internal expand for that side.
            _local_indexes(index, _inner_index, _i)

            Dim circuit As CircuitOM = _circuit(index)

            Dim _phase As Phase = circuit.Phase

            If _side_one(index) Then

                MyBase._ExpandInternal(_inner_index, _phase, _i, VDFTypes.FeederSide.One)

            Else

                MyBase._ExpandInternal(_inner_index, _phase, _i, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "_correct_downstream_index_information..."

        ''' <summary>
        ''' detects information that is not correct and corrects it.
        ''' </summary>
        ''' <param name="_old_hl">The old half length</param>
        ''' <remarks></remarks>
        Protected Sub _correct_downstream_index_information _
            (ByVal _old_hl As UInteger)

            ' Undo is captured before any dependent is told its index changed.
            _check_undo()

            Dim _m As LayoutOM
            Dim _hl As UInteger = HalfLength()
            Dim _nidx As UInteger

            For Each _info As PositionInformation In _position_information(False)

                _m = TryCast(_info._circuit, LayoutOM)

                If _m IsNot Nothing Then

                    _nidx = _info._index

                    ' Indexes on side two are mapped back to where they sat under the old half
                    ' length. Side-one indexes do not move. For example, with an old half of 4 and
                    ' a new half of 6, index 8 is reported together with 8 - 6 + 4 = 6.
                    If _info._index >= _hl Then

                        _nidx = _nidx - _hl
                        _nidx = _nidx + _old_hl

                    End If

                    _m._handle_change_of_index(Me, _nidx, _info._index)

                End If

            Next

        End Sub

#End Region

#Region "Resize Post Op..."

        Protected Overrides Function _resize_pre_op_necessary() As Boolean

            ' The pre-op runs only when no snapshot is pending. A stored _old_half_length means
            ' state is already waiting for a post-op.
            If _old_half_length Is Nothing Then

                Return True

            Else

                Return False

            End If

        End Function

#Region "Helper Functions..."

        ''' <summary>
        ''' stores some <see cref="BasicContainer(Of CircuitOM)"/> information in case it is needed by post operations.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _store_containers_information()

            ' The half length and both halves of each container are kept, so _after_resized can
            ' rebuild the sided arrangement.
            _old_half_length = HalfLength()

            _first_half_atoms = DirectCast(Atoms, _ContainerPair).First()
            _second_half_atoms = DirectCast(Atoms, _ContainerPair).Second()
            _first_half_managed_switchboards = DirectCast(ManagedSwitchboards, _ContainerPair).First()
            _second_half_managed_switchboards = DirectCast(ManagedSwitchboards, _ContainerPair).Second()
            _first_half_all_switchboards = DirectCast(AllSwitchboards, _ContainerPair).First()
            _second_half_all_switchboards = DirectCast(AllSwitchboards, _ContainerPair).Second()

        End Sub

        ''' <summary>
        ''' clears the half information that was used for the sake of <see cref="BasicContainer(Of CircuitOM)"/> related topics.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _clear_containers_information()

            _old_half_length = Nothing
            _first_half_atoms = Nothing
            _second_half_atoms = Nothing
            _first_half_managed_switchboards = Nothing
            _second_half_managed_switchboards = Nothing
            _first_half_all_switchboards = Nothing
            _second_half_all_switchboards = Nothing

        End Sub

        ''' <summary>
        ''' stores the half length information and the clone of the <see cref="DeviceManager"/> logic in preparation for a post operation that may use them.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _store_devices_information()

            _old_half_length = HalfLength()
            ' A clone of the device manager is kept, so _move_devices can restore devices after
            ' the resize.
            _ptr_feeder = Internal._clone()

        End Sub

        ''' <summary>
        ''' clears the half length information and the clone of the <see cref="DeviceManager"/> logic that was stored for the sake of redistribution of devices
        ''' between the two sides of the layout.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _clear_devices_information()

            _old_half_length = Nothing
            _ptr_feeder = Nothing

        End Sub

#End Region

#Region "Sided Arrangement..."

        ''' <summary>
        ''' This rebuilds a resized container so each side keeps its own circuits, instead of
        ''' letting items slide across the half boundary.
        ''' </summary>
        Protected Sub _keep_sided_arrangement _
            (ByVal _first_half As Container(Of CircuitOM), _
             ByVal _second_half As Container(Of CircuitOM), _
             ByVal _new_container As Container(Of CircuitOM), _
             Optional ByVal _set_coord As Boolean = False)

            _check_undo()

            Dim _item As CircuitOM
            Dim _new_coord As Elements.IntRef()
            ' HalfLength is read after the resize, so it is the new half length. Each old half is
            ' copied to its own side: the first half lands at 0 onward and the second half at
            ' HalfLength onward. For example, with old halves of 4 and a new half of 6, items go
            ' to 0..3 and 6..9, leaving 4, 5, 10 and 11 empty.
            Dim _hl As UInteger = HalfLength()
            Dim _cc As UInteger
            Dim _u As UInteger
            Dim _a As CircuitOM()
            Dim _b As CircuitOM()
            Dim _c As UInteger
            Dim _h As WaysContainer(Of CircuitOM)

            _a = _new_container._modules
            _b = _new_container._store
            _c = _new_container._count
            _h = TryCast(_new_container, WaysContainer(Of CircuitOM))
            _u = _first_half.Length
            _new_container.Clear()
            ' The count is taken before Clear and put back afterwards, so clearing the slots does
            ' not change the count the container reports.
            _new_container._count = _c

            ' Each half is cut to the new half length. When the layout shrinks, positions at or
            ' beyond HalfLength in either old half are not carried over.
            For i As Integer = 0 To Math.Min(_u, _hl) - 1

                _a(i) = _first_half._modules(i)
                _b(i) = _first_half._store(i)

                If _set_coord Then

                    _item = _b(i)

                    If _item IsNot Nothing Then

                        _new_coord = DirectCast(_item.coord.Clone(), Elements.IntRef())
                        ' The last element of a circuit's coord holds its position in the
                        ' container. It is rewritten on a clone and set with coord_no_order, so
                        ' the item moves without the container being reordered.
                        _new_coord(_new_coord.Length - 1)._val = i
                        _item.coord_no_order = _new_coord

                    End If

                End If

            Next

            _u = _second_half.Length

            For i As Integer = 0 To Math.Min(_u, _hl) - 1

                _a(i + _hl) = _second_half._modules(i)
                _b(i + _hl) = _second_half._store(i)

                If _set_coord Then

                    _item = _b(i + _hl)

                    If _item IsNot Nothing Then

                        _new_coord = DirectCast(_item.coord.Clone(), Elements.IntRef())
                        _new_coord(_new_coord.Length - 1)._val = i + _hl
                        _item.coord_no_order = _new_coord

                    End If

                End If

            Next

            ' Modules were written straight into the arrays, so a ways container has to recompute
            ' which positions are occupied.
            If _h IsNot Nothing Then

                _h._reset_occupied()

            End If

        End Sub

        ''' <summary>
        ''' invoked after the resize. Apply operations based on structural properties of the layout and based on the end user settings
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _after_resized()

            _check_undo()

            ' Only the circuit list gets its coordinates rewritten. The two switchboard lists are
            ' moved by position alone.
            _keep_sided_arrangement(_first_half_atoms, _second_half_atoms, Me.Atoms, True)
            _keep_sided_arrangement(_first_half_managed_switchboards, _second_half_managed_switchboards, Me.ManagedSwitchboards, False)
            _keep_sided_arrangement(_first_half_all_switchboards, _second_half_all_switchboards, Me.AllSwitchboards, False)

        End Sub

        ''' <summary>
        ''' moves some devices from a side to another side in cases where the number of modules on that side has changed.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _move_devices()

            _check_undo()

            Dim _idx As UInteger

            Dim _hl As UInteger = HalfLength()
            Dim _prev_dev As VDFTypes.FeederSide
            Dim _later_dev As VDFTypes.FeederSide
            Dim _upper_limit As UInteger

            ' All devices are removed first, then copied back from the clone taken before the
            ' resize, keyed by absolute index. A circuit that now falls past HalfLength has its
            ' devices moved to side two.
            Internal._remove_all_devices()
            _prev_dev = VDFTypes.FeederSide.One
            ' Only positions that existed both in the old first half and in the resized list are
            ' walked here.
            _upper_limit = Math.Min(Atoms.Length, _first_half_atoms.Length)

            For _u As Integer = 0 To _upper_limit - 1

                ' _prev_dev carries the side used for the previous position into the next copy. It
                ' starts at side one for this loop and at side two for the next one.
                _later_dev = _side(_u)
                Internal._copy_devices_at(_ptr_feeder, _u, _internal_index(_u), _prev_dev, _later_dev)
                _prev_dev = _later_dev

                Dim _item As CircuitOM = _first_half_atoms(_u)

                If _item Is Nothing Then

                    _item = _first_half_managed_switchboards(_u)

                    If _item Is Nothing Then

                        _item = _first_half_all_switchboards(_u)

                    End If

                End If

                If _item IsNot Nothing Then

                    ' The circuit's state is reset only where the old first half held a circuit or
                    ' switchboard at that position.
                    _check_reset(_u)
                    '' very important to reset the circuit or to keep the circuit informations. When we come to the second side, we need to keep the same coordinate and the same phase.

                End If

            Next

            ' The second pass runs only when the list grew beyond the old first half. It copies
            ' old second-half positions into the indexes that follow.
            If Atoms.Length > _first_half_atoms.Length Then

                _prev_dev = VDFTypes.FeederSide.Two

                ' The count is bounded both by the room left after the first pass and by the first
                ' pass's own length.
                For _u As Integer = 0 To Math.Min(Atoms.Length - _upper_limit, _upper_limit) - 1

                    _idx = _u + _upper_limit
                    _later_dev = _side(_idx)
                    Internal._copy_devices_at(_ptr_feeder, _u, _internal_index(_idx), _prev_dev, _later_dev)
                    _prev_dev = _later_dev

                    Dim _item As CircuitOM = _second_half_atoms(_u)

                    If _item Is Nothing Then

                        _item = _second_half_managed_switchboards(_u)

                        If _item Is Nothing Then

                            _item = _second_half_all_switchboards(_u)

                        End If

                    End If

                    If _item IsNot Nothing Then

                        _check_reset(_idx)
                        '' very important to reset the circuit or to keep the circuit informations. When we come to the second side, we need to keep the same coordinate and the same phase.

                    End If

                Next

            End If

        End Sub

        ''' <summary>
        ''' Handles the resizing option for moving devices in case where the number of modules of the one side has changed.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _resize_post_op_for_sided_arrangement()

            _after_resized()

            ' These groups were removed in _resize_pre_op and are added back only after the halves
            ' are rebuilt.
            _add_group_coord_below(Nothing)
            _add_group_all_below()

            _reset_switchboards_indexes(True)
            ' This must run before _clear_containers_information in _resize_post_op, because it
            ' reads _old_half_length.
            _correct_downstream_index_information(_old_half_length)

        End Sub

#End Region

        ''' <summary>
        ''' The purpose of this condition is to identify when we are adding neighbors in a sided arrangement
        ''' </summary>
        ''' <returns>true if we are operating on a sided arrangement</returns>
        ''' <remarks></remarks>
        Protected Overridable Function _condition_for_sided_arrangement() As Boolean

            ' Overrides must stay consistent with the Internal.Alternating branch in
            ' _resize_pre_op. Otherwise the post-op reads state the pre-op never stored.
            Return Internal.Alternating

        End Function

        ''' <summary>
        ''' Handles both the alternation of <see cref="BasicSourceOM"/> containers if an alternate arrangement is present or the manipulation of devices if the sided arrangement is not present.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub _resize_post_op()

            _check_undo()

            MyBase._resize_post_op()

            ' This branch must match the Internal.Alternating test in _resize_pre_op. The sided
            ' path needs the snapshots and the removed groups stored there. The other path needs
            ' the feeder clone from _store_devices_information.
            If _condition_for_sided_arrangement() Then

                _resize_post_op_for_sided_arrangement()

            Else

                ' On the non-sided path devices are redistributed and the clone is dropped. Then
                ' downstream indexes are updated and dependents reoriented.
                _move_devices()
                _clear_devices_information()

                _call_downstream_change_of_index_post_op()

                ReorientateDependents(False)

            End If

            ' The snapshots are dropped only after both branches have used them. This also lets
            ' _resize_pre_op_necessary report true again for the next resize.
            _clear_containers_information()
            Regrow()

        End Sub

        ''' <summary>
        ''' stores the information needed by the post operation of the resize.
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub _resize_pre_op()

            MyBase._resize_pre_op()
            _store_containers_information()

            ' An alternating layout takes its groups out before the resize;
            ' _resize_post_op_for_sided_arrangement adds them back. Otherwise the device manager
            ' is cloned, so _move_devices can redistribute its devices.
            If Internal.Alternating Then

                _remove_group_all_below()

            Else

                _store_devices_information()

            End If

        End Sub

        ''' <summary>
        ''' resizes all graphics located in this layout.
        ''' </summary>
        ''' <param name="u">The half length needed for the resize graphics operation</param>
        ''' <remarks></remarks>
        Protected Overrides Sub _resize_graphic(ByVal u As UInteger)

            '' Resizing the halves to the new Half Length
            Internal._resize(u)
            ' Both sides are resized to the same half length.
            Internal._resize(u, VDFTypes.FeederSide.Two)

        End Sub

        ''' <summary>
        ''' Resizes all graphics to the half length
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub _resize_graphic_extended()

            _resize_graphic(HalfLength())

        End Sub

        ''' <summary>
        ''' Responsible for handling resize operations on the layout
        ''' </summary>
        ''' <param name="u"></param>
        ''' <param name="_container"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Container(Of CircuitOM))

            ' Graphics are sized from the current HalfLength before the post-op rebuilds
            ' containers and devices; u and _container are not read.
            _resize_graphic(HalfLength())
            _resize_post_op()

        End Sub

#End Region

#Region "Change of Kind..."

        ''' <summary>
        ''' handles the change of kind of a given <see cref="CircuitOM"/>. This function is invoked by foreign libraries. This is why, in general, we need to test what is the
        ''' exact type of the <paramref name="circuit"/> before doing any operation on it. 
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="_old_phase"></param>
        ''' <remarks></remarks>
        Public Overrides Sub ChangeOfKindHandler _
            (ByVal circuit As CircuitOM, ByVal _old_phase As Phase)

            ' The circuit must be present in Atoms for its side to be resolved.
            Dim _idx As UInteger = Atoms.IndexOf(circuit)

            If Not _side_one(_idx) Then

                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_idx), VDFTypes.FeederSide.Two)

            Else

                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_idx), VDFTypes.FeederSide.One)

            End If

            ' Spare handling runs after the phase change, using the full layout index.
            _handle_spare(circuit, _idx)

        End Sub

        ''' <summary>
        ''' handles the consistency of the layout device management logic
        ''' </summary>
        ''' <param name="circuit">The CircuitOM that called the phase change operation. foreign libraries invoke this routine</param>
        ''' <param name="_old_phase">The old phase. this is used to identity the source of the phase change operation.</param>
        ''' <remarks></remarks>
        Public Overrides Sub ChangeOfPhaseHandler _
            (ByVal circuit As CircuitOM, ByVal _old_phase As Phase)

            Dim _idx As UInteger = Atoms.IndexOf(circuit)
            ' The position is reset before the phase change is applied to the device manager.
            _check_reset(_idx)

            If Not _side_one(_idx) Then

                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_idx), VDFTypes.FeederSide.Two)

            Else

                ChangeOfPhase(_old_phase, circuit.Phase, _internal_index(_idx), VDFTypes.FeederSide.One)

            End If

            ' Other pages showing the same group are told about the phase change.
            If circuit.Group IsNot Nothing Then

                circuit.Group._notify_other_pages()

            End If

        End Sub

#End Region

#Region "Protective Devices..."

        ''' <summary>
        ''' installs a device (SPD or other devices) on a given item whose index is specified by the variable <paramref name="index"/>
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Overridable Overloads Sub InstallDevice _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger)

            '' We cannot install spd at the source. except in a particular case of an extended layout case where the second layout has no device installed...

            Dim _summary As UInteger = HalfLength()

            If _side_one(index) Then

                MyBase.InstallDevice(device, _internal_index(index), 0, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDevice(device, _internal_index(index), 1, VDFTypes.FeederSide.One)

            End If

        End Sub

        ''' <summary>
        ''' Installs a <see cref="CPD"/> at the given <paramref name="index"/>
        ''' </summary>
        ''' <param name="device">The <see cref="CPD"/> to handle</param>
        ''' <param name="index">The index at which the <see cref="CPD"/> is to be installed</param>
        ''' <remarks></remarks>
        Public Overridable Overloads Sub InstallCPD _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger
            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallCPD(device, _i, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallCPD(device, _i, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        ''' <summary>
        ''' Installs a <see cref="RCD"/> at the given <paramref name="index"/>.
        ''' </summary>
        ''' <param name="device">The <see cref="RCD"/> to handle</param>
        ''' <param name="index">The index in which we are installing the <see cref="RCD"/></param>
        ''' <remarks></remarks>
        Public Overridable Overloads Sub InstallRCD _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallRCD(device, _i, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallRCD(device, _i, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub InstallExternalDevice _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallExternalDevice(device, _i, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallExternalDevice(device, _i, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallDeviceAt(device, _i, lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDeviceAt(device, _i, lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.InstallExternalDeviceAt(device, _i, lindex, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallExternalDeviceAt(device, _i, lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt _
            (ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.RemoveDeviceAt(_i, lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.RemoveDeviceAt(_i, lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt _
            (ByVal index As UInteger, ByVal lindex As UInteger)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                ' On side one the offset is 0, which is what _local_indexes leaves in _j.
                MyBase.RemoveExternalDeviceAt(_i, lindex, VDFTypes.FeederSide.One, 0)

            Else

                MyBase.RemoveExternalDeviceAt(_i, lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        ''' <summary>
        ''' removes a <see cref="CPD"/> from the given <paramref name="index"/>
        ''' </summary>
        ''' <param name="index">The index to remove the <see cref="CPD"/></param>
        ''' <remarks></remarks>
        Public Overridable Overloads Sub RemoveCPD _
            (ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.RemoveCPD(_i, lindex, VDFTypes.FeederSide.One, _j, _label_properties)

            Else

                MyBase.RemoveCPD(_i, lindex, VDFTypes.FeederSide.Two, _j, _label_properties)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveRCD _
            (ByVal index As UInteger, ByRef lindex As Object)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                MyBase.RemoveRCD(_i, lindex, VDFTypes.FeederSide.One, _j, Nothing)

            Else

                MyBase.RemoveRCD(_i, lindex, VDFTypes.FeederSide.Two, _j, Nothing)

            End If

        End Sub

#End Region

#Region "Device..."

        Public Overridable Overloads Sub InstallDevice _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            ' Element 1 of the grip selection is the layout index and element 2 is the index
            ' within it.
            Dim _index As UInteger = _grip_selection(1)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallDevice(device, _i, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDevice(device, _i, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub InstallExternalDevice _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallExternalDevice(device, _i, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallExternalDevice(device, _i, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallDeviceAt(device, _i, _lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.InstallDeviceAt(device, _i, _lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt _
            (ByVal device As VDFTypes.Device, ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.InstallExternalDeviceAt(device, _i, _lindex, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.InstallExternalDeviceAt(device, _i, _lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.RemoveDeviceAt(_i, _lindex, _j, VDFTypes.FeederSide.One)

            Else

                MyBase.RemoveDeviceAt(_i, _lindex, _j, VDFTypes.FeederSide.Two)

            End If

        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal _grip_selection As Object())

            Dim _i As UInteger
            Dim _j As UInteger

            Dim _index As UInteger = _grip_selection(1)
            Dim _lindex As UInteger = _grip_selection(2)
            _local_indexes(_index, _i, _j)

            If _side_one(_index) Then

                MyBase.RemoveExternalDeviceAt(_i, _lindex, VDFTypes.FeederSide.One, _j)

            Else

                MyBase.RemoveExternalDeviceAt(_i, _lindex, VDFTypes.FeederSide.Two, _j)

            End If

        End Sub

#End Region

#Region "CLONE..."

        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM

            ' The copy constructor produces the clone with children.
            Return New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me)

        End Function

        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM

            ' The Normal initialization method produces a clone without children.
            Return New ExtendedSourceToGroupPair(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)

        End Function

#End Region

#Region "Final Circuits..."

#Region "Box with Final circuits..."

        Private Function _box_with_final_circuits_internal(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal side As VDFTypes.FeederSide) As MiviTro.Geometry.Box

            Dim _result As New MiviTro.Geometry.Box

            ' The box starts from the side's busbar box and grows to include the final circuits.
            _result.AddBox(Internal._BigBoxQ(side))
            _final_circuits_to_layout_box(_result)

            Return _result

        End Function

        Protected Overridable Function _obtain_atoms_extended_side_one() As IEnumerable(Of CircuitOM)

            Return _obtain_atoms_extended_internal(FirstHalf(), FirstHalfSwitchboards())

        End Function

        Protected Overridable Function _obtain_atoms_extended_side_two() As IEnumerable(Of CircuitOM)

            Return _obtain_atoms_extended_internal(SecondHalf(), SecondHalfSwitchboards())

        End Function

        ''' <summary>
        ''' will be invoked in the case of a distribution circuit layout where we do not want to include the final circuits box into the algorithms of aligning the circuits
        ''' to the busbar.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overridable Function _box_with_final_circuits_side_one() As MiviTro.Geometry.Box

            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_one, FeederSide.One)

        End Function

        ''' <summary>
        ''' will be invoked in the case of a distribution circuit layout where we do not want to include the final circuits box into the algorithms of aligning the circuits
        ''' to the busbar.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overridable Function _box_with_final_circuits_side_two() As MiviTro.Geometry.Box

            Return _box_with_final_circuits_internal(_obtain_atoms_extended_side_two, FeederSide.Two)

        End Function

#End Region

#End Region

#Region "index Functions..."

        ''' <summary>
        ''' handles the layout of a final circuit based on a given index and a given circuit associated with that index. This function is used in the case of a forced layout operation on a final circuit
        ''' </summary>
        ''' <param name="circuit">The final circuit to be laid out</param>
        ''' <param name="_handle_adjustment">permits to automatically align the final circuits based on the circuit arrangement property of 'centered'</param>
        ''' <remarks>
        ''' This interface can also be called by a vdf user.
        ''' </remarks>
        Public Overrides Sub LayoutFinalCircuit(ByVal circuit As CircuitOM, _
                                                Optional ByVal _handle_adjustment As Boolean = True)

            ' In compacted mode only circuits with forced display are laid out.
            If CompactedMode AndAlso Not circuit._forced_display Then
                Return
            End If

            Dim _idx As Integer = Atoms.IndexOf(circuit)
            Dim _all_dbs As IEnumerable(Of CircuitOM)

            If _side_one(_idx) Then

                _all_dbs = _obtain_atoms_extended_side_one()
                ' After one final circuit is laid out, the whole half's conductors are redrawn and
                ' its distribution boards readjusted, so neighbours follow the change.
                _layout_final_circuit_side_one(circuit, _idx)
                _draw_conductors_final_circuits(FirstHalf, FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()

            Else

                _all_dbs = _obtain_atoms_extended_side_two()
                _layout_final_circuit_side_two(circuit, _idx)
                _draw_conductors_final_circuits(SecondHalf, SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()

            End If

        End Sub

        ''' <summary>
        ''' handles the layout of a final circuit based on a given index and a given circuit associated with that index. This function is NOT used in the case of a forced layout operation, rather 
        ''' it could be invoked in a loop, therefore, by a forced layout operation.
        ''' </summary>
        ''' <param name="circuit">The final circuit to be laid out</param>
        ''' <param name="index">The index of that circuit</param>
        ''' <param name="_handle_adjustment">permits to automatically align the final circuits based on the circuit arrangement property of 'centered'</param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutFinalCircuit _
            (ByVal circuit As CircuitOM, ByVal index As UInteger, Optional ByVal _handle_adjustment As Boolean = True)

            If CompactedMode AndAlso Not circuit._forced_display Then
                Return
            End If

            If _side_one(index) Then

                Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                _layout_final_circuit_side_one(circuit, index)
                _draw_conductors_final_circuits(FirstHalf, FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()

            Else

                Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                _layout_final_circuit_side_two(circuit, index)
                _draw_conductors_final_circuits(SecondHalf, SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()

            End If

        End Sub

        ''' <summary>
        ''' handles the layout of a distribution circuit based on its index <see cref="CircuitOM.Index"/> inside the layout.
        ''' </summary>
        ''' <param name="circuit">The distribution circuit to layout</param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)

            Dim _idx As Integer = _index_of_incl(circuit)

            If _side_one(_idx) Then

                _layout_distribution_circuits_side_one()

            Else

                _layout_distribution_circuits_side_two()

            End If

        End Sub

        ''' <summary>
        ''' responsible for handling the layout of a given distribution circuit using a given index. 
        ''' This function is NOT used in the case of a forced algorithm. rather, is invoked in a loop in order to perform a layout of distributions circuits.
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutDistributionCircuit _
            (ByVal circuit As CircuitOM, ByVal index As UInteger)

            If _side_one(index) Then

                _layout_distribution_circuits_side_one()

            Else

                _layout_distribution_circuits_side_two()

            End If

        End Sub

        ''' <summary>
        ''' handles the layout of a final circuit from an extension board for a specific <paramref name="index"/>. The Reason for this algorithm is to optimize the performance in a specific case of the code
        ''' where a given object is being replaced by two identical objects. In this case, less parameters need to be reconstructed. 
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <param name="_extension_board"></param>
        ''' <param name="_extension_index"></param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard _
            (ByVal circuit As CircuitOM, ByVal index As UInteger, ByVal _extension_board As LayoutOM, ByVal _extension_index As UInteger, _
             Optional ByVal _handle_adjustment As Boolean = True)

            ' The side is decided by the extension index, not by index.
            If _side_one(_extension_index) Then

                Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                _playout_final_circuit_extension_board(_all_dbs, circuit, index, _extension_board.Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.One))
                _draw_conductors_final_circuits(FirstHalf, FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                _handle_adjustment_dbs_side_one()
                _clean_up()

            Else

                Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                _playout_final_circuit_extension_board_b(_all_dbs, circuit, index, _extension_board.Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.Two))
                _draw_conductors_final_circuits(SecondHalf, SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                _handle_adjustment_dbs_side_two()
                _clean_up()

            End If

        End Sub

        ''' <summary>
        ''' handles the layout of a distribution circuit from an extension board for a specific <paramref name="index"/>.
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <param name="_extension_board"></param>
        ''' <param name="_extension_index"></param>
        ''' <remarks></remarks>
        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard _
        (ByVal circuit As CircuitOM, ByVal index As UInteger, ByVal _extension_board As LayoutOM, ByVal _extension_index As UInteger)

            If _side_one(_extension_index) Then

                _layout_distribution_circuits_side_one()

            Else

                _layout_distribution_circuits_side_two()

            End If

        End Sub

        ''' <summary>
        ''' Crucially responsible for handling the layout of <paramref name="circuit"/>
        ''' </summary>
        ''' <param name="circuit">The circuit to be laid out</param>
        ''' <remarks></remarks>
        Public Overridable Sub _layout_final_circuit_side_one(ByVal circuit As CircuitOM, ByVal index As UInteger)

            _playout_final_circuit_extension_board(_obtain_atoms_extended_side_one(), circuit, index, Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.One))

        End Sub

        Public Overridable Sub _layout_final_circuit_side_two(ByVal circuit As CircuitOM, ByVal index As UInteger)

            ' Side two converts to the internal index before layout. On side one the two indexes
            ' are equal.
            _playout_final_circuit_extension_board_b(_obtain_atoms_extended_side_two(), circuit, _internal_index(index), Internal, fpX, fpY, Internal._BigBoxQ(VDFTypes.FeederSide.Two))

        End Sub

        Public Sub _layout_distribution_circuits_side_one()

            Dim _pairs As List(Of Triplet)
            Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs)

            ' The distribution layout sees the unfiltered list; filtering applies only to the
            ' conductors drawn afterwards.
            _playout_distribution_circuits_auto_mode_extension_board(_all_dbs, Internal, _box_with_final_circuits_side_one, pX, pY)
            _filter_managed_dbs(_all_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode(Me, _all_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)

        End Sub

        Public Sub _layout_distribution_circuits_side_two()

            Dim _pairs As List(Of Triplet)
            Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs, _side:=VDFTypes.FeederSide.Two)

            _playout_distribution_circuits_auto_mode_extension_board_b(_all_dbs, Internal, _box_with_final_circuits_side_two, pX, pY)
            _filter_managed_dbs(_all_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode_b(Me, _all_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)

        End Sub

        Public Sub _layout_conductor_side_one(ByVal circuit As CircuitOM)

            _pdraw_conductor(FirstHalf, Internal, circuit)

        End Sub

        Public Sub _layout_conductor_side_two(ByVal circuit As CircuitOM)

            _pdraw_conductor_b(SecondHalf, Internal, circuit)

        End Sub

        Private Sub _layout_distribution_circuit_conductors_internal _
            (ByVal _managed_dbs As IEnumerable(Of CircuitOM), _
             ByVal _pdraw_conductors As StandardLayout(Of SourceType)._draw_conductor_groups_auto_mode_delegate, _
             ByVal pX As Double, ByVal pY As Double)

        End Sub

        Public Sub _layout_distribution_circuit_conductors_side_one()

        End Sub

        Public Sub _layout_distribution_circuit_conductors_side_two()

        End Sub

        ''' <summary>
        ''' creates a new layout for the first side of the layout
        ''' </summary>
        ''' <param name="_final_circuits"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub _layout_side_one(ByVal _final_circuits As Boolean)

            ' _pairs is filled by _obtain_managed_dbs and used by the layout that follows.
            Dim _pairs As List(Of Triplet)
            Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs)

            If _final_circuits Then

                _do_layout_internal _
                (_all_dbs, _pairs, _
                 FirstHalf, FirstHalfSwitchboards, _
                 AddressOf _playout_final_circuits_extension_board, _
                 AddressOf _palign_final_circuits, _
                 AddressOf _pdraw_conductor, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board, _
                 AddressOf _pdraw_conductors_groups_auto_mode, _
                 VDFTypes.FeederSide.One)

            Else

                _do_layout_internal _
                (_all_dbs, _pairs, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board, _
                 AddressOf _pdraw_conductors_groups_auto_mode, _
                 VDFTypes.FeederSide.One)

            End If

        End Sub

        ''' <summary>
        ''' creates a new layout for the second side of the layout
        ''' </summary>
        ''' <param name="_final_circuits"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub _layout_side_two(ByVal _final_circuits As Boolean)

            Dim _pairs As List(Of Triplet)
            Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs, _side:=VDFTypes.FeederSide.Two)

            If _final_circuits Then

                _do_layout_internal _
                (_all_dbs, _pairs, _
                 SecondHalf, SecondHalfSwitchboards, _
                 AddressOf _playout_final_circuits_extension_board_b, _
                 AddressOf _palign_final_circuits_b, _
                 AddressOf _pdraw_conductor_b, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, _
                 AddressOf _pdraw_conductors_groups_auto_mode_b, _
                 VDFTypes.FeederSide.Two)

            Else

                _do_layout_internal _
                (_all_dbs, _pairs, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, _
                 AddressOf _pdraw_conductors_groups_auto_mode_b, _
                 VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Responsible for layout of the given layout. Depending on the side of the layout, extension boards are not taken into consideration
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)

            Dim _pairs_one As List(Of Triplet)
            Dim _all_dbs_one As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs_one)
            Dim _pairs_two As List(Of Triplet)
            Dim _all_dbs_two As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs_two, _side:=VDFTypes.FeederSide.Two)

            'layout the MCC's independently of the extension boards on the first side
            'layout the extension board on the first side
            'handling of the padding issue on the first side.
            'attach conductors from the MCC's independently from the extension boards
            'attach conductors of the extension boards
            'relayout the MCC's independently of the extension boards

            'layout the MCC's independently of the extension boards
            'layout the extension board on the second side
            'handling of the padding issue on the second side
            'attach conductors from the MCC's independently from the extension boards
            'attach conductors of the extension boards on the second side
            'relayout the MCC's independently of the extension boards

            If _final_circuits Then

                ' Step one runs on both sides before step two runs on either. The lists and pairs
                ' are gathered once and reused by both steps.
                _do_layout_step_one _
                (_all_dbs_one, _pairs_one, _
                 FirstHalf, FirstHalfSwitchboards, _
                 AddressOf _playout_final_circuits_extension_board, _
                 AddressOf _palign_final_circuits, _
                 AddressOf _pdraw_conductor, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board, _
                 AddressOf _pdraw_conductors_groups_auto_mode, _
                 VDFTypes.FeederSide.One)

                _do_layout_step_one _
                (_all_dbs_two, _pairs_two, _
                SecondHalf, SecondHalfSwitchboards, _
                AddressOf _playout_final_circuits_extension_board_b, _
                AddressOf _palign_final_circuits_b, _
                AddressOf _pdraw_conductor_b, _
                AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, _
                AddressOf _pdraw_conductors_groups_auto_mode_b, _
                VDFTypes.FeederSide.Two)

                _do_layout_step_two _
                (_all_dbs_one, _pairs_one, _
                 FirstHalf, FirstHalfSwitchboards, _
                 AddressOf _playout_final_circuits_extension_board, _
                 AddressOf _palign_final_circuits, _
                 AddressOf _pdraw_conductor, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board, _
                 AddressOf _pdraw_conductors_groups_auto_mode, _
                 VDFTypes.FeederSide.One)

                _do_layout_step_two _
                (_all_dbs_two, _pairs_two, _
                SecondHalf, SecondHalfSwitchboards, _
                AddressOf _playout_final_circuits_extension_board_b, _
                AddressOf _palign_final_circuits_b, _
                AddressOf _pdraw_conductor_b, _
                AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, _
                AddressOf _pdraw_conductors_groups_auto_mode_b, _
                VDFTypes.FeederSide.Two)

            Else

                _do_layout_internal _
                (_all_dbs_one, _pairs_one, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board, _
                 AddressOf _pdraw_conductors_groups_auto_mode, _
                 VDFTypes.FeederSide.One)

                _do_layout_internal _
                (_all_dbs_two, _pairs_two, _
                 AddressOf _playout_distribution_circuits_auto_mode_extension_board_b, _
                 AddressOf _pdraw_conductors_groups_auto_mode_b, _
                 VDFTypes.FeederSide.Two)

            End If

        End Sub

        ''' <summary>
        ''' Responsible for layout of a given side of the layout. Depending on the side, extension boards are not taken into consideration
        ''' </summary>
        ''' <param name="_side">The side to be layout</param>
        ''' <remarks></remarks>
        Public Overrides Sub Layout _
            (ByVal _side As VDFTypes.FeederSide, Optional ByVal _final_circuits As Boolean = True)

            ' Any side other than One lays out side two.
            If _side = VDFTypes.FeederSide.One Then

                _layout_side_one(_final_circuits)

            Else

                _layout_side_two(_final_circuits)

            End If

        End Sub

#End Region

#Region "Handle Adjustment/Alignment..."

        Private Sub _draw_conductors_managed_sbs_internal(ByVal u As Integer, ByVal l As Integer)

            For _idx As Integer = u To l

                ' The range is inclusive at both ends; side two covers HalfLength to the last
                ' switchboard.
                Dim _sb As SwitchBoardOM = AllSwitchboards(_idx)

                If _sb IsNot Nothing Then

                    _sb.ActiveSwitchboard.RaiseDrawConductor()

                End If

            Next

        End Sub

        Private Sub _draw_conductors_managed_sbs_side_one()

            _draw_conductors_managed_sbs_internal(0, HalfLength() - 1)

        End Sub

        Private Sub _draw_conductors_managed_sbs_side_two()

            _draw_conductors_managed_sbs_internal(HalfLength(), AllSwitchboards.Length - 1)

        End Sub

        ''' <summary>
        ''' responsible for handling the adjustment of the distribution circuits board. After we have done a layout of the final circuits board, we want to keep the same distribution and 
        ''' the same kind of information as before. Moreover, while taking into account the adjustments of the distribution board.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub _handle_adjustment_dbs_side_one()

            Dim _pairs As List(Of Triplet)
            Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs)
            ' Filtering comes before adjustment, so only boards passing the parent condition are
            ' moved and reconnected.
            _filter_managed_dbs(_all_dbs, _pairs) '' we filter based on the condition of the parent
            _phandle_adjustment(_all_dbs, _box_with_final_circuits_side_one, pX, pY)
            '' the purpose of the algorithm below is to be sure of the left-right orientation of the distribution circuits is the same before and after the padding adjustment.
            _pdraw_conductors_groups_auto_mode(Me, _all_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_one()

        End Sub

        Private Sub _handle_adjustment_dbs_side_two()

            Dim _pairs As List(Of Triplet)
            Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_pairs, _side:=VDFTypes.FeederSide.Two)

            _filter_managed_dbs(_all_dbs, _pairs)
            _phandle_adjustment_b(_all_dbs, _box_with_final_circuits_side_two, pX, pY)
            _pdraw_conductors_groups_auto_mode_b(Me, _all_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
            _draw_conductors_managed_sbs_side_two()

        End Sub

        ''' <summary>
        ''' responsible for attaching conductors of subsequent <see cref="FinalCircuit"/> instances.
        ''' </summary>
        ''' <param name="_final_circuits">The set of <see cref="FinalCircuit"/> that we want to adjust.</param>
        ''' <remarks></remarks>
        Private Sub _draw_conductors_final_circuits_side_one(ByVal _final_circuits As IEnumerable(Of CircuitOM))

            For Each circuit As CircuitOM In _final_circuits

                _pdraw_conductor(_final_circuits, Internal, circuit)

            Next

        End Sub

        ''' <summary>
        ''' responsible for attaching conductors of subsequent <see cref="FinalCircuit"/> instances.
        ''' </summary>
        ''' <param name="_final_circuits">The set of <see cref="FinalCircuit"/> that we want to adjust.</param>
        ''' <remarks></remarks>
        Private Sub _draw_conductors_final_circuits_side_two(ByVal _final_circuits As IEnumerable(Of CircuitOM))

            For Each circuit As CircuitOM In _final_circuits

                _pdraw_conductor_b(_final_circuits, Internal, circuit)

            Next

        End Sub

        ''' <summary>
        ''' depending on the parameter <see cref="FeederSide"/>, we are performing an adjustment on the first or the second side of the layout.
        ''' </summary>
        ''' <param name="_side">The side on which we are performing the adjustment.</param>
        ''' <remarks></remarks>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' The boards are only readjusted while the padding matches the last layout. A changed
            ' padding triggers a full layout instead.
            If LastLayoutPadding = pX Then

                If _side = VDFTypes.FeederSide.One Then

                    _handle_adjustment_dbs_side_one()

                Else

                    _handle_adjustment_dbs_side_two()

                End If

            Else

                _RunLayout(True)

            End If

        End Sub

        ''' <summary>
        ''' Performs an adjustment of the final circuits on the given side.
        ''' </summary>
        ''' <param name="_side">The side to perform the adjustment Upon</param>
        ''' <remarks>
        ''' This could be invoked by a vdf user</remarks>
        Public Overrides Sub _HandleAdjustment _
            (Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            If LastLayoutPadding = pX Then

                If _side = VDFTypes.FeederSide.One Then

                    Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_one()
                    '**** Replacing all extensions with their equivalent representatives
                    Internal._replace_extensions()
                    _palign_final_circuits(_all_dbs, Internal)
                    _draw_conductors_final_circuits(FirstHalf, FirstHalfSwitchboards, AddressOf _pdraw_conductor, False)
                    _handle_adjustment_dbs_side_one()

                Else

                    Dim _all_dbs As IEnumerable(Of CircuitOM) = _obtain_atoms_extended_side_two()
                    '**** Replacing all extensions with their equivalent representatives
                    Internal._replace_extensions(VDFTypes.FeederSide.Two)
                    _palign_final_circuits_b(_all_dbs, Internal)
                    _draw_conductors_final_circuits(SecondHalf, SecondHalfSwitchboards, AddressOf _pdraw_conductor_b, False)
                    _handle_adjustment_dbs_side_two()

                End If

            Else

                _RunLayout(True)

            End If

        End Sub

#End Region

#Region "DrawConductor..."

        ''' <summary>
        ''' responsible for running algorithms on the given <paramref name="who"/> whose information concerns only the connection of the <see cref="CircuitOM"/> to the source.
        ''' </summary>
        ''' <param name="who">The <see cref="CircuitOM"/> to layout</param>
        ''' <remarks></remarks>
        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)

            Dim _index As UInteger = Atoms.IndexOf(who)

            ' who must be present in Atoms for its side to be resolved.
            If _side_one(_index) Then

                _pdraw_conductor(FirstHalf(), Internal, who)

            Else

                _pdraw_conductor_b(SecondHalf(), Internal, who)

            End If

        End Sub

        ''' <summary>
        ''' responsible for running algorithms on the given <paramref name="who"/> related to connections on a group level.
        ''' </summary>
        ''' <param name="who">The <see cref="CircuitOM"/> to layout</param>
        ''' <remarks></remarks>
        Public Overrides Sub DrawConductorGroups(ByVal who As CircuitOM)

            Dim _index As Integer
            Dim _ctnr_lst1 As IEnumerable(Of CircuitOM)
            Dim _pairs As List(Of Triplet)

            ' Extensions get no group conductors of their own.
            If Helper._is_extension(who) Then Exit Sub

            _index = _index_of(who)

            ' A circuit not indexed in this layout is left undrawn.
            If Not _index >= 0 Then Exit Sub

            If _side_one(_index) Then

                _ctnr_lst1 = _obtain_managed_dbs(_pairs)
                _pdraw_conductor_groups(_ctnr_lst1, Me, Me, pX, pY, who)

            Else

                _ctnr_lst1 = _obtain_managed_dbs(_pairs, _side:=VDFTypes.FeederSide.Two)
                _pdraw_conductor_groups_b(_ctnr_lst1, Me, Me, pX, pY, who)

            End If

        End Sub

        ''' <summary>
        ''' handles the appropriate connections on the who level and with a view to near hide the connections that are to be hidden.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <remarks></remarks>
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)

            Dim _item As CircuitOM
            Dim _idx As Integer
            Dim _all_dbs As IEnumerable(Of CircuitOM)
            Dim _pairs As List(Of Triplet)
            Dim _all_dbs2 As IEnumerable(Of CircuitOM)
            Dim _pairs2 As List(Of Triplet)

            ' A circuit being replaced is drawn with the plain group routine instead of the
            ' auto-mode one.
            If who.UndergoingReplacement Then

                DrawConductorGroups(who)
                Exit Sub

            End If

            If Helper._is_extension(who) Then Exit Sub

            _idx = _index_of(who)
            _item = who

            ' The walk climbs the Group chain until an ancestor is indexed in this layout. It
            ' relies on who, or one of its groups, being placed here.
            While _idx = -1

                _idx = _index_of(_item.Group)
                _item = _item.Group

            End While

            If _side_one(_idx) Then

                _all_dbs = _obtain_managed_dbs(_pairs)
                _filter_managed_dbs(_all_dbs, _pairs)
                _pdraw_conductors_groups_auto_mode(Me, _all_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)

            Else

                _all_dbs2 = _obtain_managed_dbs(_pairs2, _side:=VDFTypes.FeederSide.Two)
                _filter_managed_dbs(_all_dbs2, _pairs2)
                _pdraw_conductors_groups_auto_mode_b(Me, _all_dbs2, _pairs2, pX, pY, switchboards_pX, switchboards_pY)

            End If

        End Sub

#End Region

#Region "_obtain_all_dbs..."

        ''' <summary>
        ''' obtains and returns all the distribution circuits that must be used to adjust the extension board for the padding purposes of the vdf
        ''' </summary>
        ''' <param name="_side">The side we want to obtain circuits from</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Important to note that if an extension is intended to be excluded from the adjustment process, we should hide the extension. 
        ''' when the layout function is invoked, the algorithm will iterate through non hidden circuits, therefore the option to exclude circuits from the computation
        ''' algorithm of the vdf. Otherwise the purpose is useless.
        ''' </remarks>
        Public Overrides Function _obtain_all_dbs_for_supply_side_padding(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As System.Collections.Generic.List(Of CircuitOM)

            If _side = VDFTypes.FeederSide.One Then

                ' Side one covers [0, HalfLength) and side two covers [HalfLength, Atoms.Length).
                Return _obtain_all_dbs_for_supply_side_padding_internal(0, HalfLength())

            Else

                Return _obtain_all_dbs_for_supply_side_padding_internal(HalfLength(), Atoms.Length)

            End If

        End Function

        '** IMPORTANT FUNCTION: Because it includes the extension dbs if not hidden - used for padding purposes.
        ''' <summary>
        ''' obtains all distribution circuit boards include extension boards that have not been hidden.
        ''' </summary>
        ''' <param name="_side">The side from which we should obtain the circuits</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function _obtain_all_dbs(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As IEnumerable(Of CircuitOM)

            If _side = VDFTypes.FeederSide.One Then
                Return _obtain_all_dbs_internal(0, HalfLength)
            Else
                Return _obtain_all_dbs_internal(HalfLength, Atoms.Length)
            End If

        End Function

        ''' <summary>
        ''' obtains all distribution circuits that are managed circuits. Managed circuits are circuits that are contained inside switchboards.
        ''' </summary>
        ''' <param name="_pairs">A list of pairs used to filter dq and sq. dq and sq concerns particular cases that have to do with managed switchboards standing alone and not connected with anything.</param>
        ''' <param name="_side">The side to obtain circuits from</param>
        ''' <param name="_inclusive">specifies whether the limit index should be inclusive or exclusive of any side computed upstream</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function _obtain_managed_dbs _
            (ByRef _pairs As List(Of Triplet), _
             Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByVal _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)

            Dim _atoms As Object
            Dim _summary As UInteger
            Dim _sbs As Object

            If _side = VDFTypes.FeederSide.One Then
                _atoms = FirstHalf()
                _sbs = FirstHalfSwitchboards()

            Else

                _atoms = SecondHalf()
                _sbs = SecondHalfSwitchboards()
                ' On side two the base receives HalfLength as an offset; on side one it receives
                ' 0.
                _summary = HalfLength()

            End If

            ' _pairs is filled by this call. Callers pass an unset list and read it afterwards.
            Return MyBase._obtain_managed_dbs(_atoms, _sbs, _pairs, _inclusive, _summary)

        End Function

        Public Overrides Sub _make_no_downstream_db_manual_mode(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' _side is not read; both sides are always switched.
            MyBase._make_no_downstream_db_manual_mode(VDFTypes.FeederSide.One)
            MyBase._make_no_downstream_db_manual_mode(VDFTypes.FeederSide.Two)

        End Sub

        Public Overrides Sub _make_downstream_db_manual_mode(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' _side is not read; both sides are always switched.
            MyBase._make_downstream_db_manual_mode(VDFTypes.FeederSide.One)
            MyBase._make_downstream_db_manual_mode(VDFTypes.FeederSide.Two)

        End Sub

#End Region

#Region "_side..."

        ''' <summary>
        ''' obtains and returns the side of the circuit based on its index
        ''' </summary>
        ''' <param name="_index">Conveniently represents the index of a given item inside the vdf</param>
        ''' <returns>a <see cref="FeederSide"/> based on the index</returns>
        ''' <remarks></remarks>
        Public Overrides Function _side(ByVal _index As UInteger) As VDFTypes.FeederSide

            ' Side follows _side_one: below HalfLength is side one, and everything else is side
            ' two.
            If _side_one(_index) Then

                Return VDFTypes.FeederSide.One

            Else

                Return VDFTypes.FeederSide.Two

            End If

        End Function

#End Region

#Region "_layout_box..."

        Public Overrides Function _layout_box _
            (ByVal _side As VDFTypes.FeederSide, ByVal _manual_mode As Boolean) As MiviTro.Geometry.Box

            Dim _result As New MiviTro.Geometry.Box(Internal._BigBoxQ(_side))

            ' In manual mode the box is the side's busbar box alone. Otherwise it is grown to
            ' include the final circuits.
            If Not _manual_mode Then

                _final_circuits_to_layout_box(_result) 'the purpose is to detect cases where we have a box located outside the specified KCC...

            End If

            Return _result

        End Function

#End Region

#Region "Dependents Layout..."

        Protected Overrides Sub LayoutDependentDevices()

            ' Both sides are always laid out, each with its own devices.
            MyBase._LayoutDependentDevices(VDFTypes.FeederSide.One)
            MyBase._LayoutDependentDevices(VDFTypes.FeederSide.Two)

        End Sub

        Public Overrides Sub LayoutDependentReceiver _
            (ByVal _r As Relative)

            ' A receiver orientation matching T1 or T2 by type goes to the alternative handler;
            ' any other goes to the base.
            If _r.GetType() Is T1.GetType() Or _r.GetType() Is T2.GetType() Then

                _DependentReceiverAlternative(_r)

            Else

                MyBase.LayoutDependentReceiver(_r)

            End If

        End Sub

#End Region

#Region "Protective Devices Internal..."

        ''' <summary>
        ''' Responsible for installing protective devices on the final circuits based on a given index.
        ''' </summary>
        ''' <param name="node">The <see cref="CPD"/> or the <see cref="RCD"/> to be installed</param>
        ''' <param name="index">The index on which the protective device is to be installed</param>
        ''' <remarks></remarks>
        Public Overrides Sub _install_protective_device_cpd(ByVal node As element, _
                                                            ByVal index As UInteger, _
                                                            Optional ByVal lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            ' Each side is forwarded to the side-aware overload with the inner index and offset
            ' from _local_indexes.
            If _side_one(index) Then

                _install_protective_device_cpd(node, _i, VDFTypes.FeederSide.One, _j, lindex, _label_properties)

            Else

                _install_protective_device_cpd(node, _i, VDFTypes.FeederSide.Two, _j, lindex, _label_properties)

            End If

        End Sub

        Public Overrides Sub _install_protective_device_rcd _
            (ByVal node As element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                _install_protective_device_rcd(node, _i, VDFTypes.FeederSide.One, _j, lindex, _label_properties)

            Else

                _install_protective_device_rcd(node, _i, VDFTypes.FeederSide.Two, _j, lindex, _label_properties)

            End If

        End Sub

        ''' <summary>
        ''' responsible for removing the protective device handled at a specific index position.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="lindex"></param>
        ''' <param name="_label_properties"></param>
        ''' <remarks></remarks>
        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                _remove_protective_device_cpd(_i, VDFTypes.FeederSide.One, _j, lindex, _label_properties)

            Else

                _remove_protective_device_cpd(_i, VDFTypes.FeederSide.Two, _j, lindex, _label_properties)

            End If

        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)

            Dim _i As UInteger
            Dim _j As UInteger

            _local_indexes(index, _i, _j)

            If _side_one(index) Then

                _remove_protective_device_rcd(_i, VDFTypes.FeederSide.One, _j, lindex, _label_properties)

            Else

                _remove_protective_device_rcd(_i, VDFTypes.FeederSide.Two, _j, lindex, _label_properties)

            End If

        End Sub

#End Region

#Region "Incremental Operator Helper..."

        Public Overrides Sub _ways_repositioned_handler _
            (ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal idx As Integer, ByVal side As VDFTypes.FeederSide)

            ' Side one repositions with offset 0 from Algo._bottom, and side two with offset
            ' HalfLength from Algo._top. Any other side value does nothing.
            If side = VDFTypes.FeederSide.One Then

                _ways_repositioned(Algo._bottom, who, feeder, idx, 0, VDFTypes.FeederSide.One)
                Internal._place_extension(idx)

            ElseIf side = VDFTypes.FeederSide.Two Then

                _ways_repositioned(Algo._top, who, feeder, idx, HalfLength(), side)
                Internal._place_extension(idx, VDFTypes.FeederSide.Two)

            End If

        End Sub

#End Region

#Region "Filters..."

        Protected Function FirstHalf() As Container(Of CircuitOM)

            ' Atoms is read late-bound. Its runtime type must expose FirstHalf, SecondHalf,
            ' HalfLength and SecondLength.
            Return CObj(Atoms).FirstHalf

        End Function

        Protected Function SecondHalf() As Container(Of CircuitOM)

            Return CObj(Atoms).SecondHalf

        End Function

        Protected Function FirstHalfSwitchboards() As Container(Of CircuitOM)

            Return CObj(ManagedSwitchboards).FirstHalf

        End Function

        Protected Function SecondHalfSwitchboards() As Container(Of CircuitOM)

            Return CObj(ManagedSwitchboards).SecondHalf

        End Function

        Protected Function HalfLength() As UInteger

            ' This value is the boundary between the two sides for every index test in this class.
            Return CObj(Atoms).HalfLength

        End Function

        Protected Function SecondLength() As UInteger

            Return CObj(Atoms).SecondLength

        End Function

#End Region

    End Class

End Namespace
