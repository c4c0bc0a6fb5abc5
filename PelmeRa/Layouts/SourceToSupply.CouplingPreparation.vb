' Manages a switchboard that sits in a chain of coupled boards. It marks one board as central,
' links previous and next neighbours, creates the coupling boards, and copies incomer and outgoing
' device settings between boards that face each other. A non-central board forwards reorientation
' and its X/Y spacing to the central board returned by _obtain_central_switchboard, so the
' arrangement is handled as one unit. Most methods that change state call _check_undo or
' _check_undo_vdgroup first. The neighbour setters finish with AfterModification.
Imports System.Windows.Forms
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, Primitives.FeederOM},
                                                      ContainerType As {New, BasicContainer(Of Primitives.CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, System.Runtime.Serialization.ISerializable

#Region "Overrides"
        ''' <summary>
        ''' Records undo state for the groups, collects the group on the left side (argument True),
        ''' then adds its members to this board. The right-hand version below mirrors this.
        ''' </summary>
        Public Sub _add_from_other_vdgroups_left() Implements Primitives.SwitchBoardOM._add_from_other_vdgroups_left
            _check_undo_vdgroup()
            Dim _g As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)
            _add_from_group(_g)
        End Sub
        Public Sub _add_from_other_vdgroups_right() Implements Primitives.SwitchBoardOM._add_from_other_vdgroups_right
            _check_undo_vdgroup()
            Dim _g As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)
            _add_from_group(_g)
        End Sub

        ''' <summary>
        ''' The former central board leaves the shared groups before the neighbours are cleared and
        ''' this board takes the flag. The groups are then removed and rebuilt, so they reflect the
        ''' new central board.
        ''' </summary>
        Public Sub _make_central_switchboard(_former_central_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._make_central_switchboard
            _check_undo()
            If _former_central_switchboard IsNot Nothing Then _former_central_switchboard._remove_from_other_vdgroups()
            _make_not_central_switchboard_left()
            _make_not_central_switchboard_right()
            Me._central_switchboard._val = True
            _remove_from_other_vdgroups()
            _add_from_other_vdgroups()
        End Sub

        Public ReadOnly Property _is_central As Boolean Implements Primitives.SwitchBoardOM._is_central
            Get
                ' A board with no _central_switchboard holder counts as central, as does one whose
                ' holder value is True.
                Return Me._central_switchboard Is Nothing OrElse Me._central_switchboard._val
            End Get
        End Property


        ''' <summary>
        ''' Returns a boxed Boolean, which the caller converts with CBool. With no layout manager it
        ''' is True. Otherwise it is True only when this board's orientation type matches the
        ''' manager's orientation type or the type of its mirror from Algo._mirror.
        ''' </summary>
        Protected Function _condition_for_managed_conductors() As Object
            If Me.LayoutManager IsNot Nothing Then
                With Me.LayoutManager
                    Dim _ot As Type
                    Dim _orientation As Algo.Relative = .Orientation
                    Dim _t As Type = _orientation.GetType
                    _ot = Algo._mirror(_orientation).GetType
                    Dim _orientationtype As Type = Me.Orientation.GetType
                    Return _orientationtype Is _t Or _orientationtype Is _ot
                End With
            Else
                Return True
            End If
        End Function

        Protected Sub _switchboard_reorientation_post_op()
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._padding_adjustment_handler()
        End Sub
        Protected Overrides Sub _reorientation_before_layout_operation()
            _check_undo()
            ' Supplies are reordered for the coupled arrangement only when the orientation check
            ' passes.
            If CBool(_condition_for_managed_conductors()) Then Me._perform_supplies_reordering_for_coupled_arrangement()
        End Sub

        Public Overrides Sub Reorientate(_matrix As MiviTro.Geometry.Matrix,
                                         Optional ByVal _upstream As Boolean = True,
                                         Optional ByVal _layout As Boolean = True,
                                         Optional ByVal _reapply_receiver As Boolean = True)

            ' Only the central board reorientates itself. Any other board passes the same matrix
            ' and flags to the central board, which moves the whole arrangement.
            If Me._is_central Then
                MyBase.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            Else
                Dim _sw As Primitives.LayoutOM = Me._obtain_central_switchboard
                _sw.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            End If
        End Sub

        ''' <summary>
        ''' The body is empty, so for this board type no conductor paddings are copied when the
        ''' coordinate system changes.
        ''' </summary>
        Public Overrides Sub _copy_from_conductor_paddings(_circuit As Primitives.LayoutOM,
                                                           ByVal _old_ecs As MiviTro.Geometry.Matrix,
                                                           ByVal _new_ecs As MiviTro.Geometry.Matrix) Implements Primitives.LayoutOM._copy_from_conductor_paddings
        End Sub

        Public Sub _make_previous_switchboard(_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._make_previous_switchboard
            _check_undo()
            Me._previous_switchboard._val = _switchboard
            ' Linking a new previous board clears the formerly-active-to-left flag.
            ' _make_next_switchboard does the same for the right side.
            Me._formerly_active_to_left = False
            Me.AfterModification()
        End Sub

        Protected Sub _make_next_switchboard(_switchboard As Primitives.SwitchBoardOM)
            _check_undo()
            Me._next_switchboard._val = _switchboard
            Me._formerly_active_to_right = False
            Me.AfterModification()
        End Sub

        Protected Sub _create_switchboard_for_next_switchboard()
            _check_undo()
            ' The new coupling board is created first and then stripped of devices. Only after
            ' that is it switched to record undo.
            Me._switchboard_next._val = Me._create_switchboard
            Me._remove_devices_from_coupling_swb(Me._switchboard_next._val)
            Me._switchboard_next._val._undo_active = True

        End Sub
        Protected Sub _create_switchboard_for_previous_switchboard() Implements Primitives.SwitchBoardOM._create_switchboard_for_previous_switchboard
            _check_undo()
            Me._switchboard_previous._val = Me._create_switchboard
            Me._remove_devices_from_coupling_swb(Me._switchboard_previous._val)
            Me._switchboard_previous._val._undo_active = True

        End Sub
        ''' <summary>
        ''' The next-side array is initialised before the coupler is opened.
        ''' </summary>
        Protected Sub _prepare_for_coupling()
            _check_undo()
            Me.Internal._initialize_next_array()
            Me.Internal._make_coupler_open()
        End Sub
        Public Sub _initialize_previous_array() Implements SwitchBoardOM._initialize_previous_array
            _check_undo()
            Me.Internal._initialize_previous_array()
        End Sub
        Public Sub _remove_conductor_paddings() Implements Primitives.SwitchBoardOM._remove_conductor_paddings
            _check_undo()
            Dim _supply As LayoutOM
            ' _supplies and _supplies_indices are walked in step, so entry _m in one pairs with
            ' entry _m in the other. Empty supply slots are skipped.
            For _m As Integer = 0 To Me._supplies.Length - 1
                _supply = CType(Me._supplies(_m), LayoutOM)
                If _supply IsNot Nothing Then Me._remove_conductor_padding(_supply, Me._supplies_indices(_m))
            Next
        End Sub
        Protected Sub _remove_next_switchboard_from_layers_dictionary(ByVal _switchboard As Primitives.SwitchBoardOM)
            Me._obtain_root_container._remove_from_layers_dictionary(_switchboard)
        End Sub
#End Region


        ''' <summary>
        ''' Copies devices crosswise from the facing board: its outgoing RCD/PDSC ids become this
        ''' node's incomer ids, and its incomer ids become this node's outgoing ids. The use flags
        ''' are swapped the same way. For example, if the other node has RCDId A and RCDIncomerId B,
        ''' this node ends with RCDIncomerId A and RCDId B. _pre_make_close_op stays True while the
        ''' properties change.
        ''' </summary>
        Protected Sub _maintain_devices_internal(ByVal _other_node As db)
            Dim _node As db
            _node = CType(Me.TreeNode, db)
            With _node
                ._pre_make_close_op = True
                .RCDIncomerId = _other_node._RCDId
                .PDSCIncomerId = _other_node._PDSCId
                .RCDId = _other_node._RCDIncomerId
                .PDSCID = _other_node._PDSCIncomerId
                .use_rcd = _other_node.useIncomerEarth
                .useCPD = _other_node.useIncomerSC
                .useIncomerEarth = _other_node.use_rcd
                .useIncomerSC = _other_node.useCPD
                ._pre_make_close_op = False
            End With
        End Sub

        ''' <summary>
        ''' Runs only when a formerly active board on the right is found. It takes the active next
        ''' board, steps back to that board's previous board, and mirrors that board's tree node
        ''' into this one.
        ''' </summary>
        Protected Sub _maintain_coupled_devices_next()
            _check_undo()
            If Me._find_formerly_active_right Then
                Dim _current As Primitives.SwitchBoardOM
                Dim _other As Primitives.SwitchBoardOM
                _current = Me._get_active_next
                _other = _current._previous_board
                Dim _node As db = CType(_other.TreeNode, db)
                Me._maintain_devices_internal(_node)
            End If
        End Sub
        ''' <summary>
        ''' Left-side counterpart: it takes the active previous board, steps forward to its next
        ''' board, and mirrors that board's node.
        ''' </summary>
        Protected Sub _maintain_coupled_devices_previous()
            _check_undo()
            If Me._find_formerly_active_left Then
                Dim _current As Primitives.SwitchBoardOM
                Dim _other As Primitives.SwitchBoardOM
                _current = Me._get_active_previous
                _other = _current._next_board
                Dim _node As db = CType(_other.TreeNode, db)
                Me._maintain_devices_internal(_node)
            End If
        End Sub

        Public Overrides ReadOnly Property SwitchboardspX As Double
            Get
                ' A central board uses the base spacing. Any other board reports the central
                ' board's value, or 0 when none is found. SwitchboardspY below follows the same
                ' rule.
                Dim _main As Primitives.SwitchBoardOM
                _main = Me._obtain_central_switchboard
                If CObj(_main) IsNot CObj(Me) Then
                    If _main Is Nothing Then
                        Return 0
                    Else
                        Return _main.SwitchboardspX
                    End If
                Else
                    Return MyBase.SwitchboardspX
                End If
            End Get
        End Property
        Public Overrides ReadOnly Property SwitchboardspY As Double
            Get
                Dim _main As Primitives.SwitchBoardOM
                _main = Me._obtain_central_switchboard
                If CObj(_main) IsNot CObj(Me) Then
                    If _main Is Nothing Then
                        Return 0
                    Else
                        Return _main.SwitchboardspY
                    End If
                Else
                    Return MyBase.SwitchboardspY
                End If
            End Get
        End Property

        Public ReadOnly Property SwitchboardPrevious() As Primitives.CircuitOM Implements Primitives.SwitchBoardOM.SwitchboardPrevious
            Get
                Return Me._switchboard_previous._val
            End Get

        End Property
        Public ReadOnly Property SwitchboardNext() As Primitives.CircuitOM Implements Primitives.SwitchBoardOM.SwitchboardNext
            Get
                Return Me._switchboard_next._val

            End Get

        End Property
        ''' <summary>
        ''' Removes every coupler device on side A and then rebuilds the previous array, so the
        ''' array does not keep entries for removed devices.
        ''' </summary>
        Public Sub _reset_coupled_devices_previous() Implements Primitives.SwitchBoardOM._reset_coupled_devices_previous

            Me.Internal._remove_all_coupler_devices_a()
            Me.Internal._initialize_previous_array()

        End Sub
        ''' <summary>
        ''' Removes side B coupler devices only. Unlike the previous-side reset, it does not
        ''' reinitialise the next array.
        ''' </summary>
        Public Sub _reset_coupled_devices_next() Implements Primitives.SwitchBoardOM._reset_coupled_devices_next

            Me.Internal._remove_all_coupler_devices_b()

        End Sub
        Protected Sub _qmake_active(Optional ByVal from_couple_open As Boolean = False)

            _check_undo()

            ' If no supply is available for opening, the method changes nothing whatever the value
            ' of from_couple_open.
            Dim _s As GroupOM = Me._find_available_supply_for_opening
            If _s Is Nothing Then
                If Not from_couple_open Then Exit Sub
            Else
                ' Closes the available supply by its position in _supplies, passing False for both
                ' further MakeClosed arguments.
                Me.MakeClosed(Me._supplies.IndexOf(Me._find_available_supply_for_opening), False, False)
            End If

        End Sub
    End Class
End Namespace
