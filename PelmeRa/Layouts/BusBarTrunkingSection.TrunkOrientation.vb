' Manages the orientation, length and extension of a busbar trunking section within a layout.
' Orientation is held twice: TrunkOrientation is the current direction, while setting
' OriginalTrunkOrientation also selects which ExtendSelf routine _func points to. The availability
' functions start from the orientations allowed for the current one, then strike out those already
' taken by trunk atoms past the tap-off slots, by occupied ends and by a switchboard supply.
' _available_orientations turns that list into rotate and mirror menu flags. The finalize routines
' build or copy a section's tree node, reorientate it, stamp both orientations on it and attach it
' under this node.
Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public Class BusBarTrunkingSection(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New, Groups._ContainerPair})
        Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType)
        Implements System.Runtime.Serialization.ISerializable, Primitives.BusBarTrunkingSectionOM, Primitives.TrunkingLayout

#Region "Util._tests"

        ''' <summary>
        ''' Resets connections at one end of one tap-off pair after a regrow. The slot from
        ''' _tap_slot gives the circuit being extended, and _internal_index gives the neighbouring
        ''' index whose connections are reset. If the slot has a reset flag, or the pair is past the
        ''' first, a present circuit goes to ResetConnectionsHandler. Otherwise the present
        ''' circuit's phase drives the reset, and with no circuit the reset runs without phase. Each
        ''' branch returns, so one reset path runs per call.
        ''' </summary>
        Protected Sub _handle_regrow_post_op_for_tap_offs(_side As VDFTypes.FeederSide, Optional _pair_index As Integer = 0)
            _check_undo()
            Dim _circuit_to_extend As Primitives.CircuitOM
            Dim _index_for_extendee As UInteger = _tap_slot(_pair_index, _side)
            Dim _index_for_neighbour As UInteger = _internal_index(_index_for_extendee)
            _circuit_to_extend = _circuit_extended(_index_for_extendee, False)
            Dim _sup As Primitives.CircuitOM = TryCast(_circuit_to_extend, Primitives.SwitchBoardOM)
            If (_has_reset(_index_for_extendee) OrElse _pair_index > 0) And _circuit_to_extend IsNot Nothing Then
                ResetConnectionsHandler(_index_for_extendee, _circuit_to_extend)
                Return
            ElseIf _circuit_to_extend IsNot Nothing Then
                _reset_all_connections_from_phase(_index_for_neighbour, _circuit_to_extend.Phase, _side)
                Return
            ElseIf _sup IsNot Nothing Then
                _reset_all_connections_from_phase(_index_for_neighbour, _sup.Phase, _side)
                Return
            Else
                _reset_all_connections_without_phase(_index_for_neighbour, _side)
                Return
            End If
        End Sub
        Protected Overrides Sub _standard_regrow_post_op_one()
            _check_undo()
            ' Pairs are handled in order from 0 to _tap_pairs - 1, side one before side two; with
            ' zero pairs the body does not run. _for_reset is cleared only after every pair has
            ' been processed.
            For i = 0 To _tap_pairs - 1
                _handle_regrow_post_op_for_tap_offs(VDFTypes.FeederSide.One, i)
                _handle_regrow_post_op_for_tap_offs(VDFTypes.FeederSide.Two, i)
            Next
            _for_reset = Nothing
        End Sub
        Protected Overrides Sub _standard_regrow_post_op_two()
            ' The second post-regrow stage hands over entirely to _RunLayout, passing True.
            _RunLayout(True)
        End Sub

#End Region

#Region "Util._accessors"
        ''' <summary>
        ''' Returns the same stored _length that PresentationLength exposes.
        ''' </summary>
        Public Function _section_length() As Double
            Return _length
        End Function
        ''' <summary>
        ''' Returns at most one orientation: the section direction that points toward side one's
        ''' relative position. Bottom gives TopToBottom, Top gives BottomToTop, Left gives
        ''' RightToLeft and Right gives LeftToRight. Types are compared exactly, so any other
        ''' Relative type yields an empty list.
        ''' </summary>
        Public Function _trunks_preventing_insertion_from_orientation_to_side_one() As List(Of Primitives.TrunkOrientation)
            Dim _r_primes As New List(Of Primitives.TrunkOrientation)
            Dim _rel = _side_a_orientation().GetType
            If _rel Is GetType(Algo.Bottom) Then
                _r_primes.Add(Primitives.TrunkOrientation.TopToBottom)
            ElseIf _rel Is GetType(Algo.Top) Then
                _r_primes.Add(Primitives.TrunkOrientation.BottomToTop)
            ElseIf _rel Is GetType(Algo.Left) Then
                _r_primes.Add(Primitives.TrunkOrientation.RightToLeft)
            ElseIf _rel Is GetType(Algo.Right) Then
                _r_primes.Add(Primitives.TrunkOrientation.LeftToRight)
            End If
            Return _r_primes
        End Function
        ''' <summary>
        ''' Same mapping as the side-one version, applied to _side_b_orientation.
        ''' </summary>
        Public Function _trunks_preventing_insertion_from_orientation_to_side_two() As List(Of Primitives.TrunkOrientation)
            Dim _r_primes As New List(Of Primitives.TrunkOrientation)
            Dim _rel = _side_b_orientation.GetType
            If _rel Is GetType(Algo.Bottom) Then
                _r_primes.Add(Primitives.TrunkOrientation.TopToBottom)
            ElseIf _rel Is GetType(Algo.Top) Then
                _r_primes.Add(Primitives.TrunkOrientation.BottomToTop)
            ElseIf _rel Is GetType(Algo.Left) Then
                _r_primes.Add(Primitives.TrunkOrientation.RightToLeft)
            ElseIf _rel Is GetType(Algo.Right) Then
                _r_primes.Add(Primitives.TrunkOrientation.LeftToRight)
            End If
            Return _r_primes
        End Function
#End Region

#Region "Util._physical"
        Public Property TrunkOrientation As Primitives.TrunkOrientation Implements Primitives.BusBarTrunkingSectionOM.TrunkOrientation
            Get
                Return _orientation
            End Get
            Set(ByVal value As Primitives.TrunkOrientation)
                ' Assigning the current value returns early, so a no-op records no undo step. This
                ' setter leaves _func alone; only OriginalTrunkOrientation reselects the extend
                ' routine.
                If value = _orientation Then Return
                _check_undo()
                _orientation = value
            End Set
        End Property
        ''' <summary>
        ''' Points _func at the ExtendSelf routine for the direction of travel; for example,
        ''' BottomToTop selects ExtendSelfTop. The parameter shadows the _orientation field, so the
        ''' field is neither read nor changed here. A value outside the four cases leaves _func as
        ''' it was.
        ''' </summary>
        Protected Sub _apply_orientation_function(_orientation As Primitives.TrunkOrientation)
            Select Case _orientation
                Case Primitives.TrunkOrientation.BottomToTop
                    _func = AddressOf ExtendSelfTop
                Case Primitives.TrunkOrientation.TopToBottom
                    _func = AddressOf ExtendSelfBottom
                Case Primitives.TrunkOrientation.LeftToRight
                    _func = AddressOf ExtendSelfRight
                Case Primitives.TrunkOrientation.RightToLeft
                    _func = AddressOf ExtendSelfLeft
            End Select
        End Sub

        Public Property OriginalTrunkOrientation As Primitives.TrunkOrientation Implements Primitives.BusBarTrunkingSectionOM.OriginalTrunkOrientation
            Get
                Return _original_orientation
            End Get
            Set(ByVal value As Primitives.TrunkOrientation)
                ' Unlike TrunkOrientation, this setter records undo and reapplies the orientation
                ' function even when the value is unchanged.
                _check_undo()
                _original_orientation = value
                _apply_orientation_function(value)
            End Set
        End Property

        Public Property PresentationLength As Double Implements Primitives.BusBarTrunkingSectionOM.PresentationLength
            Get
                Return _length
            End Get
            Set(value As Double)
                ' The Double comparison is exact, so only an identical value skips the undo
                ' record.
                If _length = value Then Return
                _check_undo()
                _length = value
            End Set
        End Property

        ''' <summary>
        ''' Starts from the orientations allowed by the current TrunkOrientation and removes each
        ''' orientation already used by a trunk section found among Atoms after the tap-off slots.
        ''' Atoms are walked in phase groups, step 1 for single-phase and 3 otherwise, so only the
        ''' first atom of each group is checked. Example: HalfLength() = 6 with two three-phase tap
        ''' pairs starts at 6 + 2*3 = 12 and checks Atoms 12, 15, 18 and onward. _exclude ends up
        ''' holding what remains.
        ''' </summary>
        Protected Function _trunks_available_without_considering_circuits() As List(Of Primitives.TrunkOrientation)
            Dim _exclude As List(Of Primitives.TrunkOrientation) = _trunks_available_from_orientation(TrunkOrientation)
            Dim _step As UInteger
            Dim _trunk As Primitives.BusBarTrunkingSectionOM
            Dim _trunk_orientation As Primitives.TrunkOrientation
            If _single_ph Then
                _step = 1
            Else
                _step = 3
            End If
            Dim _index As Integer = HalfLength() + (_tap_pairs * _step)
            For i As Integer = _index To Atoms.Length - 1 Step _step
                _trunk = TryCast(Atoms(i), Primitives.BusBarTrunkingSectionOM)
                If _trunk IsNot Nothing Then
                    _trunk_orientation = _trunk.TrunkOrientation
                    _exclude.RemoveAll(Function(_rel) _rel = _trunk_orientation)
                End If
            Next
            Return _exclude
        End Function

        ''' <summary>
        ''' Converts a relative side position into the section direction pointing toward it. The
        ''' runtime type must be exactly one of the four Relative subclasses to get a mapped value.
        ''' </summary>
        Protected Function _layout_orientation_to_section_orientation(_orientation As Algo.Relative) As Primitives.TrunkOrientation
            If _orientation.GetType Is GetType(Algo.Bottom) Then Return Primitives.TrunkOrientation.TopToBottom
            If _orientation.GetType Is GetType(Algo.Top) Then Return Primitives.TrunkOrientation.BottomToTop
            If _orientation.GetType Is GetType(Algo.Left) Then Return Primitives.TrunkOrientation.RightToLeft
            If _orientation.GetType Is GetType(Algo.Right) Then Return Primitives.TrunkOrientation.LeftToRight
        End Function

        Protected Function _side_a_orientation() As Algo.Relative
            Return Internal._side_a_orientation()
        End Function

        ''' <summary>
        ''' Runs the same atom scan as _trunks_available_without_considering_circuits, then applies
        ''' further removals. An occupied circuit at index 0 removes the direction toward side one,
        ''' and one at HalfLength() removes the direction toward side two.
        ''' </summary>
        Protected Function _trunks_available_with_considering_circuits() As List(Of Primitives.TrunkOrientation) Implements Primitives.BusBarTrunkingSectionOM._trunks_available_with_considering_circuits
            Dim _exclude As List(Of Primitives.TrunkOrientation) = _trunks_available_from_orientation(TrunkOrientation)
            Dim _step As UInteger
            Dim _trunk As Primitives.BusBarTrunkingSectionOM
            Dim _trunk_orientation As Primitives.TrunkOrientation
            If _single_ph Then
                _step = 1
            Else
                _step = 3
            End If
            ' Both end directions are mapped up front with the same conversion the side accessors
            ' use, so the removals below compare like with like.
            Dim _side_one_orientation As Primitives.TrunkOrientation = _layout_orientation_to_section_orientation(_side_a_orientation)
            Dim _side_two_orientation As Primitives.TrunkOrientation = _layout_orientation_to_section_orientation(_side_b_orientation)

            Dim _index As Integer = HalfLength() + (_tap_pairs * _step)
            For i As Integer = _index To Atoms.Length - 1 Step _step
                _trunk = TryCast(Atoms(i), Primitives.BusBarTrunkingSectionOM)
                If _trunk IsNot Nothing Then
                    _trunk_orientation = _trunk.TrunkOrientation
                    _exclude.RemoveAll(Function(_rel) _rel = _trunk_orientation)
                End If
            Next
            If _circuit(0) IsNot Nothing Then _exclude.RemoveAll(Function(_rel) _rel = _side_one_orientation)
            If _circuit(HalfLength()) IsNot Nothing Then _exclude.RemoveAll(Function(_rel) _rel = _side_two_orientation)
            If HasOccupiedSupplyBySwitchboard Then
                ' A supply occupied by a switchboard keeps only entries equal to the current
                ' TrunkOrientation. The list ends up empty if the current orientation had already
                ' been removed.
                _exclude.RemoveAll(Function(_rel As Primitives.TrunkOrientation) _rel <> TrunkOrientation)
            End If
            Return _exclude
        End Function

        ''' <summary>
        ''' Entry point used by _available_orientations on the effective group and by direct
        ''' insertion; this path always takes circuits into account.
        ''' </summary>
        Function _trunks_available() As List(Of Primitives.TrunkOrientation) Implements Primitives.BusBarTrunkingSectionOM._trunks_available
            Return _trunks_available_with_considering_circuits()
        End Function

#End Region

#Region "Util._representational"

        ''' <summary>
        ''' Appends three entries to _functions, in the order rotate left, rotate right, mirror;
        ''' each is an Object array of a label and an enabled flag. Flags start False and are set
        ''' only when the effective group is a trunking section. Its available orientations are
        ''' compared with this section's current one: the opposite direction enables mirror and a
        ''' perpendicular one enables a rotation. Example: current LeftToRight with BottomToTop
        ''' available enables Rotate left, while TopToBottom would enable Rotate right. All three
        ''' entries are appended even when none is enabled.
        ''' </summary>
        Public Sub _available_orientations(ByVal _functions As List(Of Array)) Implements Primitives.BusBarTrunkingSectionOM._available_orientations

            Dim _rotate_left As Object() = {"Rotate left", False}
            Dim _rotate_right As Object() = {"Rotate right", False}
            Dim _mirror_bb As Object() = {"Mirror", False}

            Dim _trunk As Primitives.BusBarTrunkingSectionOM = TryCast(_effective_group(), Primitives.BusBarTrunkingSectionOM)
            If _trunk IsNot Nothing Then

                Dim _numbers As List(Of Primitives.TrunkOrientation) = _trunk._trunks_available()

                If _numbers.Count > 0 Then
                    Dim _current As Primitives.TrunkOrientation = TrunkOrientation()

                    ' An available entry equal to the current orientation matches no inner case
                    ' and enables nothing.
                    For Each _rel As Primitives.TrunkOrientation In _numbers
                        Select Case _rel
                            Case Primitives.TrunkOrientation.BottomToTop
                                Select Case _current
                                    Case Primitives.TrunkOrientation.TopToBottom
                                        _mirror_bb(1) = True
                                    Case Primitives.TrunkOrientation.LeftToRight
                                        _rotate_left(1) = True
                                    Case Primitives.TrunkOrientation.RightToLeft
                                        _rotate_right(1) = True
                                End Select
                            Case Primitives.TrunkOrientation.TopToBottom
                                Select Case _current
                                    Case Primitives.TrunkOrientation.BottomToTop
                                        _mirror_bb(1) = True
                                    Case Primitives.TrunkOrientation.LeftToRight
                                        _rotate_right(1) = True
                                    Case Primitives.TrunkOrientation.RightToLeft
                                        _rotate_left(1) = True
                                End Select

                            Case Primitives.TrunkOrientation.LeftToRight
                                Select Case _current
                                    Case Primitives.TrunkOrientation.TopToBottom
                                        _rotate_left(1) = True
                                    Case Primitives.TrunkOrientation.BottomToTop
                                        _rotate_right(1) = True
                                    Case Primitives.TrunkOrientation.RightToLeft
                                        _mirror_bb(1) = True
                                End Select
                            Case Primitives.TrunkOrientation.RightToLeft
                                Select Case _current
                                    Case Primitives.TrunkOrientation.BottomToTop
                                        _rotate_left(1) = True
                                    Case Primitives.TrunkOrientation.TopToBottom
                                        _rotate_right(1) = True
                                    Case Primitives.TrunkOrientation.LeftToRight
                                        _mirror_bb(1) = True
                                End Select

                        End Select
                    Next
                End If
            End If
            _functions.Add(_rotate_left)
            _functions.Add(_rotate_right)
            _functions.Add(_mirror_bb)
        End Sub
#End Region

#Region "Util._composite"

        ''' <summary>
        ''' A force of -1 asks TrunkingHelpers to pick a default from the current orientation and
        ''' _trunks_available; any other value is used as given. The chosen orientation comes back
        ''' through the ByRef argument. The returned matrix is built by TrunkingHelpers from the
        ''' current and chosen orientations together with this section's ECS matrix.
        ''' </summary>
        Protected Function _obtain_trunking_orientation_for_direct_insertion(ByRef _trunk_orientation As Primitives.TrunkOrientation, force As Primitives.TrunkOrientation) As Matrix
            If force = -1 Then
                _trunk_orientation = TrunkingHelpers._default_trunking_orientation(TrunkOrientation, _trunks_available)
            Else
                _trunk_orientation = force
            End If
            Return TrunkingHelpers._section_matrix_from_section_orientation(TrunkOrientation, _trunk_orientation, Internal.ECSMatrix)
        End Function

        ''' <summary>
        ''' Attaches a section under this node without a tentative placement. With no _section, a
        ''' fresh section is created and joined to a tree node. That node is the caller's node when
        ''' it is flagged as a busbar trunking section still under creation, and otherwise a copy of
        ''' this node. With a _section, its own node is reused when preserving for in-between
        ''' insertion and copied otherwise. The attached node is handed back through
        ''' created_section_treenode.
        ''' </summary>
        Public Sub _finalize_extension_alt(Optional _section As Primitives.CircuitOM = Nothing, Optional ByRef created_section_treenode As ElectricalOMCommon.db = Nothing, Optional preserve_for_inbetween_insertion As Boolean = False, Optional force_orientation As Integer = -1) Implements Primitives.TrunkingOM._finalize_extension_alt
            Dim _treenode As ElectricalOMCommon.Tree.TreeNode
            Dim _new_section As Primitives.CircuitOM
            Dim _additional_matrix_for_insertion As Matrix
            Dim _trunk_orientation As Primitives.TrunkOrientation
            If _section Is Nothing Then
                _new_section = _create_section()
                _additional_matrix_for_insertion = Matrix.Identity.Clone
                If created_section_treenode IsNot Nothing AndAlso created_section_treenode.BusBarTrunkingSection AndAlso created_section_treenode.RVT_tmp_under_creation Then
                    _treenode = created_section_treenode
                Else
                    _treenode = _obtain_root_container()._schematics_control._main.copy_db(TreeNode, False, False, False, False)
                End If
                TrunkingHelpers._join_section_with_circuit(_new_section, _treenode)
            Else
                If preserve_for_inbetween_insertion = True Then
                    _treenode = _section.TreeNode
                Else
                    _treenode = _obtain_root_container()._schematics_control._main.copy_db(CType(_section, Primitives.CircuitOM).TreeNode)
                End If
                _new_section = CType(_treenode.Tag, Primitives.CircuitOM)
                ' The inverse of the section's current ECS matrix is composed first, before this
                ' section's matrix and the orientation matrix are applied.
                _additional_matrix_for_insertion = _new_section.Internal.ECSMatrix.GetInvertion
            End If
            Dim _cast As Primitives.BusBarTrunkingSectionOM = _new_section
            ' The transform is the product of the extra matrix, this section's ECS matrix and the
            ' orientation matrix, in that order. The last Reorientate flag is False when
            ' preserving for in-between insertion.
            CType(_new_section, Primitives.LayoutOM).Reorientate(_additional_matrix_for_insertion * CType(Internal.ECSMatrix, Matrix) * _obtain_trunking_orientation_for_direct_insertion(_trunk_orientation, force_orientation), True, True, Not preserve_for_inbetween_insertion)
            ' Calculations are switched off while both orientations are stamped and the node is
            ' attached, and switched back on afterwards.
            allow_calcs = False
            _cast.TrunkOrientation = _trunk_orientation
            _cast.OriginalTrunkOrientation = _trunk_orientation
            TreeNode.Nodes.Add(_treenode)
            created_section_treenode = _treenode
            allow_calcs = True
        End Sub
        ''' <summary>
        ''' Commits the pending tentative placement by applying its transformation and orientation
        ''' to a new or copied section, prefixing the node Section and attaching it. The pending
        ''' flag is read before _remove_tentative_trunking_section runs, so the decision reflects
        ''' the state before removal. With nothing pending, an error box is shown and nothing is
        ''' attached.
        ''' </summary>
        Public Sub _finalize_extension(Optional _section As Primitives.CircuitOM = Nothing) Implements Primitives.TrunkingOM._finalize_extension

            Dim _present As Boolean = _tentative_placement_pending
            _remove_tentative_trunking_section()
            If _present = True Then
                Dim _treenode As ElectricalOMCommon.Tree.TreeNode
                Dim _new_section As Primitives.CircuitOM
                Dim _additional_matrix_for_insertion As Matrix
                If _section Is Nothing Then
                    _new_section = _create_section()
                    _additional_matrix_for_insertion = Matrix.Identity.Clone
                    _treenode = _obtain_root_container()._schematics_control._main.copy_db(TreeNode, False, False, False, False)
                    TrunkingHelpers._join_section_with_circuit(_new_section, _treenode)
                Else
                    _treenode = _obtain_root_container()._schematics_control._main.copy_db(CType(_section, Primitives.CircuitOM).TreeNode)
                    _new_section = CType(_treenode.Tag, Primitives.CircuitOM)
                    _additional_matrix_for_insertion = _new_section.Internal.ECSMatrix.GetInvertion
                End If
                Dim _cast As Primitives.BusBarTrunkingSectionOM = _new_section
                ' Unlike _finalize_extension_alt, this section's ECS matrix is not multiplied in;
                ' after the extra matrix, the tentative transformation supplies the whole
                ' placement.
                CType(_new_section, Primitives.LayoutOM).Reorientate(_additional_matrix_for_insertion * _tentative_trunk_transformation, True, True, True)
                _cast.TrunkOrientation = _tentative_trunk_orientation
                _cast.OriginalTrunkOrientation = _tentative_trunk_orientation
                CType(_treenode, ElectricalOMCommon.db)._PlanPrefix = "Section"
                TreeNode.Nodes.Add(_treenode)
            Else
                MessageBox.Show("Trunking extension failed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End If
        End Sub

        ''' <summary>
        ''' Picks the point on the box edge the trunk runs toward, centred on the other axis, at z =
        ''' 0. Example: for a box from (0,0) to (10,4), LeftToRight gives (10,2,0) and BottomToTop
        ''' gives (5,4,0).
        ''' </summary>
        Protected Function _reference_from_orientation(_box As Box) As gPoint
            Select Case TrunkOrientation()
                Case Primitives.TrunkOrientation.LeftToRight
                    Return New gPoint(_box.Max.x, _box.MidPoint.y, 0)
                Case Primitives.TrunkOrientation.RightToLeft
                    Return New gPoint(_box.Min.x, _box.MidPoint.y, 0)
                Case Primitives.TrunkOrientation.BottomToTop
                    Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                Case Primitives.TrunkOrientation.TopToBottom
                    Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)
            End Select
        End Function

#End Region

    End Class
End Namespace
