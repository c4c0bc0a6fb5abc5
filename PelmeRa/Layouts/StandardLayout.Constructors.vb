' Rebuilds a layout as a new busbar or DIN-rail layout and swaps it into the parent group at the
' old position. RecreateDB first saves state that teardown would lose: custom way labels,
' lower-level feeders, containment, calc flags and the disable tokens of the group and the new
' layout. It then detaches the old layout and copies devices, list entries and switchboards
' circuit by circuit, using an index mapping. Last, it releases the tokens, regrows, redraws
' labels and zooms to the result. The constructors forward to the base and then build the source
' figure from the current orientation.
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Schematic
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts.Algo

Namespace Layouts
    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)


        ''' <summary>
        ''' A nonzero _new gives a busbar, and zero gives a DIN rail. 1 gives reversed and
        ''' alternating, 2 alternating only, 3 reversed only, and 4 or more neither. With
        ''' _conversion_operation, indices are copied one to one and the orientation is mirrored.
        ''' </summary>
        Public Function RecreateDB(_new As UInteger, Optional _conversion_operation As Boolean = False) As Object
            _check_undo()
            Dim cust_rows As New List(Of element)
            ' Read from the old Internal here and written to the new Internal after Regrow.
            Dim custom_ways As Boolean = Internal.CustomWays = True
            If custom_ways Then
                For Each itm As element In TreeNode.Nodes
                    ' Each node's way text is stored on the element before teardown so the label
                    ' loop can put it on the rebuilt way shapes.
                    itm._tmp_way_possition = itm.getWayPosition(True, False)
                    cust_rows.Add(itm)
                Next
            End If
            Dim orgdepends As Object = Nothing
            Dim leveled = TryCast(Me, LeveledOM)
            If leveled IsNot Nothing Then
                ' This copy is taken before teardown, so the removal loop below works on the lower
                ' levels as they were.
                orgdepends = New List(Of PelmeRa.VDFTypes.LowerLeveledFeeder)(leveled.LowerLevels)
            End If

            _prepare_for_recreation()
            Dim rootcont = _obtain_root_container()
            Dim tmp_id = System.Guid.NewGuid
            Dim all_previous = AllSwitchboards.ActualStore.Clone
            Dim cpair = TryCast(Atoms, Groups.ContainerPair(Of CircuitOM))
            Dim wcpair = TryCast(Atoms, Groups.WaysContainerPair(Of CircuitOM))
            ' Must be read before _remove_group_all_below. It later decides the layer swap, the
            ' layer copy, conductor deletion and label redraw.
            Dim was_contained As Boolean = rootcont._contains_key(Me)
            Dim elem As element = CType(Me.TreeNode, element)
            Dim affectMechApplied = elem.CalcsApplied
            Dim dualflag As Boolean = False
            ' Only a paired atom container has a half length. It is kept in InitialHalfLength, and
            ' a busbar result sets ResultHalfLength below.
            If cpair IsNot Nothing Then
                dualflag = True
                InitialHalfLength = cpair.HalfLength
            ElseIf wcpair IsNot Nothing Then
                dualflag = True
                InitialHalfLength = wcpair.HalfLength
            End If
            Dim new_layout As LayoutOM  'busbar_orientation new layout
            Dim busbarflag As Boolean = False
            If _new > 0 Then
                busbarflag = True
                new_layout = CType(BusBarFromPhase(), LayoutOM)
                Try
                    ' The phase order is copied when the tree node is a DistributionBoard. If the
                    ' cast fails, the exception is swallowed and the new layout keeps its own
                    ' value.
                    new_layout.Internal.L1onTop = CType(Me.TreeNode, DistributionBoard).L1onTop
                Catch ex As Exception

                End Try

                _set_kind(new_layout.Internal, CType(Me.TreeNode, DistributionBoard).kind)
            Else
                new_layout = CType(DinRailFromPhase(), LayoutOM)
            End If
            new_layout.Phase = Phase
            new_layout.Small3ph = Small3ph
            Dim layout = new_layout.Internal
            rootcont._remove_group_all_below(Me)
            Dim pc = Group
            ' The index is taken before removal so _AddNoLayout can put the new layout in the same
            ' slot.
            Dim idx As UInteger = pc.List.IndexOf(Me)
            CType(pc, LayoutOM)._RemoveNoLayout(Me, False)
            If was_contained Then
                rootcont._replace_circuit_layer(Me, new_layout)
            End If
            ' The token is handed back through EnableInstallDevices once the new layout has been
            ' added.
            Dim disb_install = pc.DisableInstallDevices

            RemoveFigure()


            'repairing the db to belong to the forms doc
            If orgdepends IsNot Nothing Then
                For Each k In orgdepends
                    k.Deleted = True
                    CType(Me, BasicLayout(Of SourceType)).Document.ActiveLayOut.Entities.RemoveItem(k)
                Next
            End If


            Dim tree_node As Object = TreeNode
            Dim ga As CircuitOM = new_layout
            ' The tree node and the new layout are linked both ways, so the node's ExtendedTag now
            ' leads to the replacement.
            ga.TreeNode = tree_node
            tree_node.ExtendedTag = new_layout
            Dim disRegrow As System.Guid
            ' Only a DynamicOM parent has regrow suspended. The matching branch at the end
            ' re-enables it and regrows.
            If TypeOf pc Is DynamicOM Then
                disRegrow = pc.DisableRegrow
            End If
            Dim disLayout As System.Guid = pc.DisableLayout
            Dim disableRaiseAbove = new_layout.DisableRaiseDrawConductorAbove
            Dim disableRaise = new_layout.DisableRaiseDrawConductor
            pc._AddNoLayout(new_layout, idx)
            elem.ApplyCalcsFlag = affectMechApplied
            ga._general_label(elem.getDescriptionForSchematic(False, False))

            If disb_install <> Nothing Then
                pc.EnableInstallDevices(disb_install)
            End If

            ' These four tokens hold the new layout's handlers off while it is filled. Each is
            ' passed back to its Enable method after the transfer.
            Dim dis_layoutga = new_layout.DisableLayout
            Dim disl = new_layout.DisableRegrow
            Dim disInstall = new_layout.DisableInstallDevices()
            Dim disabledisabletether = new_layout.DisableLayoutHandlerAfter

            ' The size is set to the old atom count before the loop, which writes to mapped
            ' indices in the new layout.
            new_layout.Resize(Atoms.Length)



            _make_default_orientation_bus_bar(new_layout)
            ' Example: _new = 1 passes both tests, so the layout is reversed and alternating; _new
            ' = 3 only reverses it.
            If _new = 1 OrElse _new = 3 Then
                layout.Reversed = True
            End If
            If _new = 1 OrElse _new = 2 Then
                layout.Alternating = True
                AlternatingRequested = True
            End If
            If dualflag Then
                WasAlternating = Internal.Alternating
            End If
            ' A normal recreation follows the parent's orientation. A conversion uses the mirror
            ' of the old absolute orientation.
            If Not _conversion_operation Then
                ga.LayoutDependentReceiver(pc.Orientation)
            Else
                ga.LayoutDependentReceiver(Algo._mirror(Internal.AbsoluteOrientation))
            End If
            If was_contained Then
                new_layout.Layer(False) = Layer(False)
                ga.DeleteConductors()
            End If
            If busbarflag Then
                ResultHalfLength = DirectCast(new_layout.List, Groups._ContainerPair).HalfLength
            End If

            Dim mapping As Func(Of UInteger, UInteger)
            If Not _conversion_operation Then
                ' RemapIndex turns each old circuit index into its new slot. The same function is
                ' later passed to _downstream_change_of_index so downstream references match.
                mapping = AddressOf RemapIndex
            Else
                mapping = Function(_u As UInteger) _u
            End If

            ' For each position, devices are copied from the old internal index and side to the
            ' mapped ones, and the three lists move their entry from ix to nix.
            For Each circ In _position_information(False)
                Dim ix = circ._index
                _circuit_extended(ix, False)
                Dim nix = mapping(ix)
                Dim index = new_layout._internal_index(nix)
                Dim n_side = new_layout._side(nix)
                Dim o_index = _internal_index(ix)
                Dim o_side = _side(ix)
                layout._copy_devices_at(Internal, o_index, index, o_side, n_side)
                new_layout.List._transfer_from(List, ix, nix)
                new_layout.ListSwitchboards._transfer_from(ListSwitchboards, ix, nix)
                new_layout.ListAllSwitchboards._transfer_from(ListAllSwitchboards, ix, nix)


                If circ._circuit IsNot Nothing Then
                    Dim layoutcircuit = TryCast(circ._circuit, LayoutOM)
                    ' Untethered layout circuits are skipped. Every other circuit leaves manual
                    ' mode here.
                    If layoutcircuit Is Nothing OrElse Not layoutcircuit.Untethered Then
                        Dim board = TryCast(circ._circuit, SwitchBoardOM)
                        If board IsNot Nothing Then
                            ' A board managed by this layout only loses its padding when it is
                            ' central and this is the index it is managed from. Other circuits
                            ' lose padding whenever they are layouts.
                            If board.LayoutManager Is Me Then
                                circ._circuit.IsManualMode = False
                                If board._is_central Then
                                    If circ._index = board.LayoutManagerFromIndex Then
                                        layoutcircuit._remove_conductor_padding(Me, circ._index)
                                    End If

                                End If
                            Else
                                circ._circuit.IsManualMode = False
                                If layoutcircuit IsNot Nothing Then
                                    layoutcircuit._remove_conductor_padding(Me, circ._index)
                                End If


                            End If
                        Else
                            circ._circuit.IsManualMode = False
                            If layoutcircuit IsNot Nothing Then
                                layoutcircuit._remove_conductor_padding(Me, circ._index)
                            End If
                        End If
                    End If
                End If
            Next
            Dim premized As CircuitOM = new_layout
            new_layout.MakeNonFloating()
            new_layout._mirror_padding(Me)
            new_layout._reset_downstream_group(Me)
            ' Downstream indices are remapped with the same function as the loop, so identity is
            ' used for conversions.
            new_layout._downstream_change_of_index(mapping)

            ' Coordinates are rebuilt from zero for both lists before group coordinates are added.
            new_layout.List._reset_coords_no_order(0, Nothing)
            new_layout.ListSwitchboards._reset_coords_no_order(0, Nothing)

            new_layout._add_group_coord_below()
            new_layout._add_group_all_below()
            new_layout.EnableInstallDevices(disInstall)
            ' Conductor paddings are copied between the old and new ECS matrices after the devices
            ' are in place.
            new_layout._copy_from_conductor_paddings(Me, Internal.ECSMatrix, new_layout.Internal.ECSMatrix)

            layout._copy_contact_devices(Internal)
            new_layout._padding_adjustment_handler()
            new_layout.EnableLayout(dis_layoutga)
            new_layout.EnableRegrow(disl)
            new_layout.AddFigure()
            new_layout.ReorientateDependentsPreserveUntether()
            new_layout.CompactedMode = CompactedMode
            ' Mode flags are carried over after the figure exists, so the new layout starts in the
            ' old manual and untethered state.
            _move_board_to_location(new_layout)
            premized.IsManualMode = IsManualMode
            new_layout.Untethered = Untethered

            ' Regrow runs before the custom labels because WayShapes is indexed by the regrown
            ' layout.
            new_layout.Regrow()
            new_layout.Internal.customWays = custom_ways
            If custom_ways Then
                For Each row As element In cust_rows


                    Dim mInt = CType(new_layout.Internal, CustomFeeder)
                    Dim x As Integer = CInt(new_layout._find_real_index_from_node_index(row, TreeNode))
                    Dim c As Int32 = 0
                    ' Indices past the first side go to the second side. With 12 ways, x = 13
                    ' gives c = 1.
                    If x > new_layout.Internal.number_ways - 1 Then
                        c = 1
                    End If
                    Dim label = CType(mInt.WayShapes(x, c), LabelRectangle)
                    Dim actpos = row._tmp_way_possition
                    If row.type = element.cnPh3 Then

                        ' Three comma-separated parts give one part per phase label. With
                        ' "A.1,2,3", the labels read "A.1", "A.2" and "A.3". Any other text, or a
                        ' small three-phase layout, repeats the whole text on all three labels.
                        If actpos.Contains(",") AndAlso actpos.Split(",").Length = 3 AndAlso Not new_layout.Small3ph Then
                            label._customText = actpos.Split(",")(0)
                            Dim pref As String = ""
                            If label._customText.Contains(".") Then
                                pref = label._customText.Split(".")(0) & "."
                            End If
                            CType(mInt.WayShapes(x + 1, c), LabelRectangle)._customText = pref & actpos.Split(",")(1)
                            CType(mInt.WayShapes(x + 2, c), LabelRectangle)._customText = pref & actpos.Split(",")(2)
                        Else
                            label._customText = (actpos)
                            CType(mInt.WayShapes(x + 1, c), LabelRectangle)._customText = actpos
                            CType(mInt.WayShapes(x + 2, c), LabelRectangle)._customText = actpos
                        End If

                    Else
                        label._customText = actpos
                    End If
                Next
                new_layout.Internal._draw_ways()
                ' Lower levels of a leveled layout redraw their ways on side one, after the main
                ' ways.
                If TypeOf new_layout Is LeveledOM Then
                    For Each dp As MixedFeeder In CType(new_layout, LeveledOM).LowerLevels
                        dp._draw_ways(FeederSide.One)
                    Next
                End If
            End If
            new_layout.EnableLayoutHandlerAfter(disabledisabletether)
            new_layout.EnableRaiseDrawConductor(disableRaise)
            new_layout.EnableRaiseDrawConductorAbove(disableRaiseAbove)
            ' The parent's layout token is released last, so its single layout or regrow pass sees
            ' the finished replacement.
            pc.EnableLayout(disLayout)
            If TypeOf pc Is DynamicOM Then
                pc.EnableRegrow(disRegrow)
                pc.Regrow()
            Else
                pc._SendForLayout(new_layout)
            End If

            ' Conductors are raised only when manual mode was carried over at 213.
            If premized.IsManualMode Then
                premized.RaiseDrawConductor()
            End If
            If was_contained Then
                new_layout._recreate_db_labels()
            End If
            _recreate_db_labels()
            Dim bb = new_layout.BoundingBox
            ' Zooms to the new layout's bounding box, then widens the view by 25 percent to leave
            ' a margin.
            With rootcont._doc
                .ZoomWindow(bb.Min, bb.Max)
                .ViewSize *= 1.25
            End With
            ' The undo state is carried over, and the replacement is returned as Object.
            new_layout._undo_active = _undo_active
            Return new_layout
        End Function

        ''' <summary>
        ''' Adds nothing to the base serialization data.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        ''' <summary>
        ''' After base setup, the source figure is built for the orientation stored in Internal.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Source.LayoutDependentFigure(Orientation2)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            Source.LayoutDependentFigure(Orientation2)
        End Sub


        ''' <summary>
        ''' Gives the orientation held by Internal. The constructors pass it to
        ''' LayoutDependentFigure.
        ''' </summary>
        Protected ReadOnly Property Orientation2 As Algo.Relative
            Get
                Return Internal._orientation
            End Get
        End Property

        ''' <summary>
        ''' Mirrors Orientation2 with the same Algo._mirror used for conversions in RecreateDB.
        ''' </summary>
        Protected ReadOnly Property MirroredOrientation As Algo.Relative
            Get
                Return Algo._mirror(Orientation2)
            End Get
        End Property

    End Class
End Namespace
