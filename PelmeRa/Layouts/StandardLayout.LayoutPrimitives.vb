' Holds the standard layout's calls into the layout engine and the installation of device shapes
' into the Internal group. Most methods read the exact runtime type of Orientation2 and call one
' LayoutEngine that pairs that orientation with an axis: Left and Right use Vertical, and Top and
' Bottom use Horizontal. All the alignment, conductor and auto-mode helpers pass side One. A
' separate check decides whether making a circuit visible needs a Regrow. The installed shapes are
' cloned from a linked list.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Plugins
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts


    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})

        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Every node in the list goes to the same slot, _in_index + _lindex. Each node is cloned
        ''' and prepared for _side before it is installed, so the shapes in the list are never
        ''' changed.
        ''' </summary>
        Protected Overridable Sub _initialize_devices_internal(_list As LinkedList (Of BaseShape), _in_index As UInt32, _lindex As UInt32, _side As FeederSide)

            ' An empty list has no First node, so nothing is installed.
            Dim node As LinkedListNode (Of BaseShape) = _list.First
            If node IsNot Nothing Then
                Dim device = node.Value.Clone
                Internal._prepare_device_for_orientation(device, _side)
                ' Each list in Devices gets its own slot: list i is installed at _in_index + i. A
                ' clone is installed, not the shape held in the list. An empty list installs
                ' nothing.
                Internal._install_device_q(device, _in_index + _lindex, _side)

                ' The first node is handled before the loop. The loop then does the same clone,
                ' prepare and install steps for each node that follows.
                node = node.Next

                While node IsNot Nothing
                    device = node.Value.Clone
                    Internal._prepare_device_for_orientation(device, _side)
                    Internal._install_device_q(device, _in_index + _lindex, _side)
                    node = node.Next
                End While

            End If


        End Sub
        ''' <summary>
        ''' Regrow runs in three cases. Making a non-group three-phase-connection circuit visible is
        ''' one case. Making a circuit visible whose element is a joined second pole is another. A
        ''' circuit that is hidden for normal mode but fails the visibility condition is the third.
        ''' While Copying, none of these calls Regrow.
        ''' </summary>
        Protected Sub _not_compacted_mode_pre_op_internal(obj As CircuitOM)


            If _condition_for_make_visible(obj) Then

                obj._make_visible()

                ' DirectCast throws if TreeNode is not an element. The element is read only after
                ' the circuit has been made visible.
                Dim el As element = DirectCast(obj.TreeNode, element)

                ' Three-phase connections and joined second poles change the drawing, so they
                ' trigger a redraw. No redraw happens while copying.
                If Not Copying AndAlso Not TypeOf obj Is GroupOM AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhaseConnection Then
                    Regrow()
                ElseIf Not Copying AndAlso _second_pole_drawn_joined(el) Then
                    Regrow()
                End If

            ElseIf obj._hidden_for_normal_mode And Not Copying Then
                Regrow()
            End If

        End Sub

        ''' <summary>
        ''' Tells whether a phase-to-phase element's second pole is drawn joined, based on the board
        ''' it sits under.
        ''' </summary>
        Private Shared Function _second_pole_drawn_joined(el As element) As Boolean

            ' A missing element, or one that is not phase-to-phase, returns False before its
            ' parent is looked at.
            If el Is Nothing OrElse Not el.IsPhPh Then Return False

            ' TryCast gives Nothing for any parent that is not a DistributionBoard, so the result
            ' is False in that case.
            Dim db = TryCast(el.Parent, DistributionBoard)

            ' True only for a phase-to-phase element whose parent is a DistributionBoard that is
            ' not a switchboard, with type 3 or split phase.
            Return db IsNot Nothing AndAlso Not db.isSwitchboard AndAlso (DirectCast(db, element).type = element.cnPh3 OrElse db.IsSplitPhase)

        End Function

        Protected Overridable Sub _playout(atom As CircuitOM, _source As Object, groupbox As MiviTro.Geometry.Box, pX As Double, pY As Double)


            ' Dispatch uses the exact runtime type of Orientation2. Left and Right use the
            ' vertical engine, and Top and Bottom use the horizontal one. Any other type,
            ' including a subclass, does nothing.
            Dim t As System.Type = Orientation2.GetType()

            ' Orientation2 must not be Nothing, because calling GetType on it would throw before
            ' any engine is chosen.
            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
            End If


        End Sub

        ''' <summary>
        ''' Passes the circuits, box and point to the orientation's _Adjust. This call takes no
        ''' side, unlike the helpers below.
        ''' </summary>
        Protected Sub _phandle_adjustment(_circuits As IEnumerable (Of CircuitOM), _box As MiviTro.Geometry.Box, pX As Double, pY As Double)

            ' Uses the same exact-type dispatch as _playout. An orientation that is not one of the
            ' four listed types makes no adjustment.
            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
            End If

        End Sub


        ''' <summary>
        ''' Aligns the final circuits through the engine for the current orientation. The side is
        ''' fixed and is not taken as a parameter.
        ''' </summary>
        Protected Sub _palign_final_circuits(_final_circuits As IEnumerable (Of CircuitOM), _source As Object)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                ' Final circuits are always aligned on side One. _source must be a DeviceManager,
                ' otherwise DirectCast throws.
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            End If
        End Sub


        ''' <summary>
        ''' Draws the conductor for one circuit, _atom, against the set of circuits in _atoms. The
        ''' orientation is matched by exact type, so a subclass of an orientation draws nothing.
        ''' </summary>
        Protected Sub _pdraw_conductor(_atoms As IEnumerable(Of CircuitOM), _source As Object, _atom As CircuitOM)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                ' Conductors are always drawn for side One, whatever side the circuits were
                ' installed on.
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            End If

        End Sub

        ''' <summary>
        ''' Like _pdraw_conductor, but it takes the outer layout and the internal layout separately,
        ''' and also a reference point. The engine draws the conductors per group from these.
        ''' </summary>
        Protected Sub _pdraw_conductor_groups(_atoms As IEnumerable (Of CircuitOM), _source As LayoutOM, _internal_source As LayoutOM, pX As Double, pY As Double, _atom As CircuitOM)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            End If


        End Sub
        ''' <summary>
        ''' For auto mode. It passes the managed boards, the Triplet list and two points: one for
        ''' the layout and one for switchboards. All of these go to the orientation's engine
        ''' unchanged.
        ''' </summary>
        Protected Sub _pdraw_conductors_groups_auto_mode(_source As LayoutOM, _managed_dbs As IEnumerable (Of CircuitOM), _pairs As List (Of Algo.Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            End If

        End Sub


        ''' <summary>
        ''' Lays out the distribution circuits in auto mode inside groupbox from the given point, on
        ''' side One. It uses the same orientation-to-engine mapping as _playout.
        ''' </summary>
        Protected Sub _playout_distribution_circuits_auto_mode(_atoms As IEnumerable (Of CircuitOM), _source As LayoutOM, groupbox As MiviTro.Geometry.Box, pX As Double, pY As Double)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            End If


        End Sub
    End Class

End Namespace
