Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

    ''' <summary>
    ''' The LayoutOM members of a layout that feeds groups from one side: its protective devices
    ''' (those it shows for its own source, those on its ways and the special devices of a supply),
    ''' the orientation it hands to a nested layout, and the switchboard and extension-board members,
    ''' which the switchboards and extension boards deriving from it supply in full.
    ''' </summary>
    Partial Public Class SourceToGroup(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})

        ''' <summary>
        ''' A layout that is no switchboard has no supply switch to close.
        ''' </summary>
        Public Overrides Function _allowable_activation(_u As UInteger) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The switchboard of a layout is the layout itself when it is one. Only a single source
        ''' holds another switchboard, so there is nothing to keep here.
        ''' </summary>
        Public Overrides Property switch_board() As Object
            Get
                Return TryCast(Me, SwitchBoardOM)
            End Get
            Set(value As Object)
            End Set
        End Property

        ''' <summary>
        ''' Collapses the way and lays the layout out again (see Collapse).
        ''' </summary>
        Public Overrides Sub _Collapse(idx As UInteger)
            Me.Collapse(idx)
        End Sub

        ''' <summary>
        ''' Without nested extension boards this draws the conductor of every circuit that is no group.
        ''' </summary>
        Public Overrides Sub _draw_conductors_extension_board()
            For _index As Integer = 0 To CInt(Me.Atoms.Length - 1)
                Dim _c As CircuitOM = Me._circuit(CUInt(_index))
                If _c IsNot Nothing AndAlso Not TypeOf _c Is GroupOM Then Me._pdraw_conductor(Me.Atoms, Me.Internal, _c)
            Next
        End Sub

        ''' <summary>
        ''' Without nested extension boards only this layout's final circuits are placed (as in its Layout).
        ''' </summary>
        Public Overrides Sub _layout_final_circuits(_source_box As Box, _final_circuits As List(Of CircuitOM))
            Me._playout_final_circuits(Me.Atoms, Me.Internal, Me.fpX, Me.fpY)
            _final_circuits.AddRange(Me.Atoms.Where(Function(_c As CircuitOM) TypeOf _c IsNot GroupOM))
        End Sub

        ''' <summary>
        ''' The devices of this layout's own source stand on the way that feeds it in the group above.
        ''' </summary>
        Public Overrides Sub _handle_cpd_from_source(node As ElectricalOMCommon.element)
            If Me.Group IsNot Nothing AndAlso Me.coord IsNot Nothing Then Me.Group._handle_cpd(node, Me.coord(Me.coord.Length - 1)._val)
        End Sub

        Public Overrides Sub _handle_rcd_from_source(node As ElectricalOMCommon.element)
            If Me.Group IsNot Nothing AndAlso Me.coord IsNot Nothing Then Me.Group._handle_rcd(node, Me.coord(Me.coord.Length - 1)._val)
        End Sub

        Public Overrides Sub _handle_gemcreader_from_source(node As ElectricalOMCommon.element)
            If Me.Group IsNot Nothing AndAlso Me.coord IsNot Nothing Then Me.Group._handle_gemcreader(node, Me.coord(Me.coord.Length - 1)._val)
        End Sub

        ''' <summary>
        ''' As _handle_cpd: the old device is taken off and its place and label kept for the new one.
        ''' </summary>
        Public Overrides Sub _handle_rcd(node As ElectricalOMCommon.element, index As UInteger)
            If Me.Copying Then Return
            Dim _properties As VDFTypes.LabelProperties = Nothing
            Dim _device As Object = Nothing
            Me._remove_protective_device_rcd(index, _device, _properties)
            If node.use_rcd Then Me._install_protective_device_rcd(node, index, _device, _properties)
        End Sub

        ''' <summary>
        ''' The reader is drawn only where the node shows it (see _install_protective_device_gemcreader).
        ''' </summary>
        Public Overrides Sub _handle_gemcreader(node As ElectricalOMCommon.element, index As Integer)
            If Me.Copying Then Return
            Dim _properties As VDFTypes.LabelProperties = Nothing
            Dim _device As Object = Nothing
            Me._remove_protective_device_gemcreader(index, _device, _properties)
            Me._install_protective_device_gemcreader(node, index, _device, _properties)
        End Sub

        ''' <summary>
        ''' The incomer device of a circuit stands on this layout's feeder at the circuit's way.
        ''' </summary>
        Public Overrides Sub _handle_incomer_device(node As ElectricalOMCommon.element, circuit As CircuitOM)
            Dim _index As Integer = Me._index_of(circuit)
            If _index <> -1 Then Me.Source.IncomerSCHandler(node, CUInt(_index))
        End Sub

        ' The special devices of a supply: each is taken off and put back, in its old place, while
        ' the supply uses it.
        Public Overrides Sub _handle_special_device_one()
            Dim _lindex As Object = Nothing
            Dim _properties As LabelProperties = Nothing
            Me._remove_special_device_one(_lindex, _properties)
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceOne Then Me.Source.InstallSpecialDeviceOne(Me._obtain_special_device_one(), _lindex, _properties)
            Me.Update()
        End Sub

        Public Overrides Sub _handle_special_device_two()
            Dim _lindex As Object = Nothing
            Dim _properties As LabelProperties = Nothing
            Me.Source.RemoveSpecialDeviceTwo(_lindex, _properties)
            Dim _device As Device = Me._obtain_special_device_two()
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceTwo AndAlso _device IsNot Nothing Then Me.Source.InstallSpecialDeviceTwo(_device, _lindex, _properties)
            Me.Update()
        End Sub

        Public Overrides Sub _handle_special_device_three()
            Dim _lindex As Object = Nothing
            Dim _properties As LabelProperties = Nothing
            Me.Source.RemoveSpecialDeviceThree(_lindex, _properties)
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceThree Then Me.Source.InstallSpecialDeviceThree(Me._obtain_special_device_three(), _lindex, _properties)
            Me.Update()
        End Sub

        Public Overrides Sub _handle_special_device_four()
            Dim _lindex As Object = Nothing
            Dim _properties As LabelProperties = Nothing
            Me.Source.RemoveSpecialDeviceFour(_lindex, _properties)
            If DirectCast(Me.TreeNode, ElectricalOMCommon.supply).UsingSpecialDeviceFour Then Me.Source.InstallSpecialDeviceFour(Me._obtain_special_device_four(), _lindex, _properties)
            Me.Update()
        End Sub

        ''' <summary>
        ''' Turns a nested layout so it faces as this layout does, or the opposite way when mirrored
        ''' (a layout on side Two).
        ''' </summary>
        Public Overrides Sub _make_orientation_same(_circuit As CircuitOM, Optional _mirror As Boolean = False, Optional _force_incomer_reorientation As Boolean = False)
            Dim _layout As LayoutOM = TryCast(_circuit, LayoutOM)
            If _layout Is Nothing Then Return
            Dim _target As Algo.Relative = If(_mirror, Algo._mirror(Me.Orientation), Me.Orientation)
            Dim _turns As Integer = (_quarter_turns(_target) - _quarter_turns(_layout.Orientation) + 4) Mod 4
            If _turns = 0 Then Return
            Dim _m As New Matrix
            _m.RotateZMatrix(_turns * Math.PI / 2)
            _layout.Reorientate(_m, False, True, True)
        End Sub

        ''' <summary>
        ''' Bottom 0, Right 1, Top 2, Left 3: the quarter turns Algo._orientation_from_rotation reads.
        ''' </summary>
        Private Shared Function _quarter_turns(r As Algo.Relative) As Integer
            If TypeOf r Is Algo.Right Then Return 1
            If TypeOf r Is Algo.Top Then Return 2
            If TypeOf r Is Algo.Left Then Return 3
            Return 0
        End Function

        ''' <summary>
        ''' Only a switchboard is tied to previous and next boards; this layout has none to leave.
        ''' </summary>
        Public Overrides Sub _prepare_to_be_orphaned()
        End Sub

        ''' <summary>
        ''' A spare circuit shows its description on the spare device of its way.
        ''' </summary>
        Public Overrides Sub _update_spare_label(_circuit As CircuitOM, height As Double)
            Dim _index As Integer = Me._index_of(_circuit)
            If _index = -1 Then Return
            Me.Internal._update_spare_label(DirectCast(_circuit.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic(False, False), CUInt(_index), FeederSide.One, height)
        End Sub

        ''' <summary>
        ''' The height of that label (a spare element's "Description size"), 0 when its way shows none.
        ''' </summary>
        Public Function getSpareLabelHeight(_circuit As CircuitOM) As Double
            Dim _index As Integer = Me._index_of(_circuit)
            If _index = -1 Then Return 0.0
            Return Me.Internal._get_spare_spd_label_height(CUInt(_index), False)
        End Function

    End Class

End Namespace
