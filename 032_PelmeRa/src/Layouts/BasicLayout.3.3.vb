Imports System.Runtime.Serialization

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports System.Runtime.CompilerServices
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections
Imports MiviTro.Geometry
Imports ElectricalOMCommon

Namespace Layouts

    ''' <summary>
    ''' Basic layout for all those layout elements
    ''' </summary>
    <Serializable()> _
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, ISerializable

        '---------------------------------------------
        ' properties for pivot calculation
        '---------------------------------------------
#Region "properties for pivot calculation"

        Private Property pX As Double Implements LayoutOM.pX
            Get
                Return _pX
            End Get
            Set(ByVal value As Double)
                If value <> _pX Then
                    _check_undo()
                    _pX = value
                End If
            End Set
        End Property

        Private Property pY As Double Implements LayoutOM.pY
            Get
                Return _pY
            End Get
            Set(ByVal value As Double)
                If value <> _pY Then
                    _check_undo()
                    _pY = value
                End If
            End Set
        End Property

        Public Property _bypass_repositioning As Boolean
            Get
                Return __bypass_repositioning
            End Get
            Set(ByVal value As Boolean)
                __bypass_repositioning = value
            End Set
        End Property

#End Region

        '---------------------------------------------
        ' related to preparations
        '---------------------------------------------
#Region "related to preparations"

        ''' <summary>
        ''' Condition for regrowing when pasting a section of equipments.
        ''' </summary>
        Protected Overridable Function _condition_for_regrow_if_undergoing_section_pasting(
                                            ByVal _root_container As RootContainer) As Object
            ' The Boolean is returned boxed as Object. It is True only during an extension action
            ' on a board that has not yet regrown, so a pasted section regrows even when the other
            ' regrow conditions fail.
            Return (_root_container._performing_extension_action AndAlso Not NoRegrow)
        End Function

        ''' <summary>
        ''' Test if the Regrow is allowed.
        ''' </summary>
        Protected Function _regrow_ok(ByRef _db As db, _
                                      ByVal _root_container As RootContainer) As Boolean

            ' The db is handed back through _db so the caller can mark it NoRegrow after a regrow.
            _db = TryCast(TreeNode, db)
            Dim _no_regrow As Boolean
            If Not _db Is Nothing Then
                _no_regrow = _db.NoRegrow
            End If

            ' Or binds looser than And, so this reads: pasting condition Or (not floating And
            ' (regrow allowed on both this board and its db Or compacted with empty ways visible)
            ' And source not part of a layout And not deserializing). Or does not short-circuit,
            ' so every operand is evaluated.
            Return _condition_for_regrow_if_undergoing_section_pasting(_root_container) Or _
                   (Not Floating) And _
                                 (Not NoRegrow And Not _no_regrow Or _
                                  CompactedMode AndAlso _has_empty_ways_visible()) And _
                                 Not Source._part_of_layout And _
                                 Not RootContainer._deserializing
        End Function

        ''' <summary>
        ''' Fix for old projects. Value must be true to enter the function.
        ''' </summary>
        Protected Function _fix_for_old_projects() As Boolean
            ' The bypass flag is raised only for the duration of the orientation pass. A True
            ' result means the devices were reoriented.
            _bypass_repositioning = True
            Dim _result As Boolean = _put_devices_into_orientation()
            _bypass_repositioning = False
            Return _result
        End Function

        ''' <summary>
        ''' Do the preparations.
        ''' </summary>
        Protected Overridable Sub _do_the_preparations()
            Internal._preparations()
        End Sub

        ''' <summary>
        ''' Sets the document.
        ''' </summary>
        Public Overrides Property Document() As MiviTro.Professional.vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(ByVal value As MiviTro.Professional.vdObjects.vdDocument)
                ' gr blocks re-entry while this setter runs. A Nothing document is ignored and
                ' leaves gr unset.
                If Not gr Then
                    If value Is Nothing Then Exit Property
                    gr = True

                    Dim _check_layout As Boolean = (_parent IsNot Nothing AndAlso _
                                                    _parent._will_run_layout())

                    Dim _root_container As RootContainer
                    Dim _condition As Boolean
                    Dim _will_run As Boolean = _will_run_layout()
                    _root_container = RootContainer.ProjectResources(value)._root_container
                    ' Overlapping stays disabled for the whole assignment and is restored with the
                    ' saved token near the end.
                    Dim _old_parallel_mode As Guid = _root_container.DisableOverlapping()
                    ' While deserializing or in print preview, no regrow, layout or refresh runs
                    ' here; only the flags below are set.
                    _condition = RootContainer._deserializing Or _root_container._schematics_control._print_preview
                    Dim _disabled As Boolean = False
                    Dim _old_layout_mode As Guid
                    Dim _old_layout_mode_handler As Guid
                    Dim _old_raise_draw_conductor_above As Guid

                    ' Layout, the after-layout handler and raising conductors are suppressed only
                    ' when this board or its parent would lay out anyway. This stops the base
                    ' assignment from triggering a layout before the regrow decision is applied.
                    If Not _condition AndAlso (_will_run OrElse _check_layout) Then
                        _disabled = True
                        _old_layout_mode = DisableLayout()
                        _old_layout_mode_handler = DisableLayoutHandlerAfter()
                        _old_raise_draw_conductor_above = DisableRaiseDrawConductorAbove()
                    End If

                    '----------------------------------------------------------------
                    'verify whether we should make a regrow at this level.
                    '----------------------------------------------------------------
                    Dim _no_regrow As db = Nothing
                    ' The regrow decision is taken before the base Document is assigned, from the
                    ' state the board had when it arrived.
                    Dim _regrow As Boolean = _regrow_ok(_no_regrow, _root_container)

                    MyBase.Document = value ' the document is set afterwards.

                    If _disabled Then
                        EnableLayout(_old_layout_mode)
                        EnableLayoutHandlerAfter(_old_layout_mode_handler)
                        EnableRaiseDrawConductorAbove(_old_raise_draw_conductor_above)
                    End If
                    '----------------------------------------------------------------

                    Dim _fixed_for_old_projects As Boolean = False
                    '================================================================
                    ' fix for old projects
                    '================================================================
                    If RootContainer._deserializing AndAlso _root_container._needs_corrections_for_device_orientations() Then
                        ' A successful orientation fix replaces the pending preparations, so they
                        ' are skipped.
                        _fixed_for_old_projects = _fix_for_old_projects()
                    End If

                    If Not _fixed_for_old_projects AndAlso Internal.PendingPreparations Then
                        _do_the_preparations()
                    End If

                    If Not _condition Then
                        '1. There is a section copied which has to regrow it
                        If _regrow Then
                            ' After a regrow, NoRegrow is set on both the board and its db so
                            ' neither regrows again.
                            Regrow()
                            NoRegrow = True
                            If _no_regrow Is Nothing Then
                            Else : _no_regrow.NoRegrow = True
                            End If
                        ElseIf _will_run Then
                            _RunLayout(True)
                        Else
                            _refresh()
                        End If
                    End If

                    ' Whatever path ran, the board is marked so a later document assignment
                    ' neither regrows nor runs the initial layout.
                    NoRegrow = True

                    NoInitialLayout = True

                    _root_container.EnableOverlapping(_old_parallel_mode)
                    EnableLayoutHandlerAfter(_old_layout_mode_handler)
                    EnableRaiseDrawConductorAbove(_old_raise_draw_conductor_above)

                    ' Clearing gr allows the next document assignment to be processed.
                    gr = False
                End If
            End Set
        End Property

        Protected Sub _switchboards_padding_information_internal(ByVal _dbs As IEnumerable(Of CircuitOM), _
                                                        ByVal _source As LayoutOM, _
                                                        ByVal _switchboard As SwitchBoardOM, _
                                                        ByRef _display_index As UInt32, _
                                                        ByRef _display_length As UInt32, _
                                                        ByVal _side As FeederSide)

            Dim _circuit As LayoutOM
            Dim _switch_board As SwitchBoardOM
            Dim _distribution_circuit As CircuitOM
            Dim _s As BasicContainer(Of CircuitOM)

            For Each _distribution_circuit In _dbs
                _switch_board = TryCast(_distribution_circuit, SwitchBoardOM)

                If _switch_board Is Nothing Then Continue For

                _s = _switch_board.Supplies
                For i As Integer = 0 To _s.Length - 1
                    _circuit = CType(_s(i), LayoutOM)

                    If _circuit Is Nothing Then Continue For

                    If TypeOf _circuit Is SingleSourceOM Then Continue For

                    ' _display_length counts every non-null, non-single-source supply across all
                    ' managed switchboards. _display_index is the 1-based count at the last supply
                    ' whose switchboard is _switchboard. Example: boards with supplies [single, B,
                    ' C] and [D], with C matching, give index 2 and length 3. Both are ByRef and
                    ' are added to, not reset, and the index is left unchanged when nothing
                    ' matches.
                    _display_length += 1UI

                    ' Switchboards is indexed in step with Supplies.
                    If _switch_board.Switchboards(i) Is _switchboard Then
                        _display_index = _display_length
                    End If
                Next

            Next
        End Sub


        ''' <summary>
        ''' Get from source the orientation parameters to set for the later shift positioning. 
        ''' </summary>
        Public Overridable Sub _switchboards_padding_information(ByVal _source As LayoutOM, _
                                                        ByVal _switchboard As SwitchBoardOM, _
                                                        ByRef _display_index As UInt32, _
                                                        ByRef _display_length As UInt32, _
                                                        Optional ByVal _side As FeederSide = FeederSide.One)

            ' Padding information is gathered from the dbs managed on the given side; side One is
            ' the default.
            _switchboards_padding_information_internal(_obtain_managed_dbs(Nothing, _side, True), _source, _switchboard, _display_index, _display_length, _side)
        End Sub

#End Region

        '---------------------------------------------
        ' related to pivot
        '---------------------------------------------
#Region "related pivot"

        Public Function Pivot(ByVal _list As Object, ByVal t As Object) As gPoint
            Dim _closest As Func(Of gPoint, gPoint, Int32)
            If (t._pX(1) + t._pY(1)) < 0 Then
                _closest = Function(_first As gPoint, _second As gPoint) IIf(_first.SqDistanceTo(_first) > _
                                                                            _first.SqDistanceTo(_second), 1, -1)
            Else
                _closest = Function(_first As gPoint, _second As gPoint) (IIf(_first.SqDistanceTo(_first) < _
                                                                            _first.SqDistanceTo(_second), 1, -1))
            End If

            Dim _pivot_part As Object
            Dim _pivot As gPoint
            Dim _part_extents As gPoint

            For Each _pivot_part In _list
                _part_extents = t._term(_pivot_part.BoundingBox)
                ' The first part seeds the pivot. An empty list returns Nothing.
                If _pivot Is Nothing Then
                    _pivot = _part_extents
                Else
                    If _closest(_part_extents, _pivot) = 1 Then
                        _pivot = _part_extents
                    End If
                End If
            Next

            Return _pivot
        End Function

#End Region

        '-----------------------------
        ' managing extensions
        '-----------------------------
#Region "managing extensions"

        ''' <summary>
        ''' Handles extensions
        ''' </summary>
        Public Sub ExtensionsHandler()
            ' Conversion is skipped while copying and for a board with no parent. The target form
            ' follows the db's isSplitDb, and only when this board acts as an extension.
            If Not Copying And Not _parent Is Nothing Then
                Dim _dbase As Object = _source.TreeNode
                If _dbase.isSplitDb And _acting_extension Then
                    MakeSplitDB()
                ElseIf Not _dbase.isSplitDb And _acting_extension Then
                    MakeRegularDB()
                End If
            End If
        End Sub

#End Region

        '----------------------------------
        ' related to padding information copy
        '----------------------------------
#Region "related to padding informationi copy"

        ''' <summary>
        ''' Retrieves the number of modules
        ''' </summary>
        Public Shared Function _number_of_modules(ByVal kc As CircuitOM)
            ' Module count equals the number of phases used: 1, 2 or 3. Any other phase falls
            ' through and returns Nothing.
            Select Case kc.Phase
                Case Global.ElectricalOMCommon.Elements.Phase.L1 : Return 1
                Case Global.ElectricalOMCommon.Elements.Phase.L2 : Return 1
                Case Global.ElectricalOMCommon.Elements.Phase.L3 : Return 1
                Case Global.ElectricalOMCommon.Elements.Phase.L12 : Return 2
                Case Global.ElectricalOMCommon.Elements.Phase.L13 : Return 2
                Case Global.ElectricalOMCommon.Elements.Phase.L23 : Return 2
                Case Global.ElectricalOMCommon.Elements.Phase.L123 : Return 3
            End Select
        End Function


        'retrieves a clone of the conductor_padding dictionary
        Public Overridable Function _copy_conductor_padding_dictionary() As DictionaryImplementation(Of PaddingKey, gPoint)
            Dim _result As DictionaryImplementation(Of PaddingKey, gPoint) = _
                        New DictionaryImplementation(Of PaddingKey, gPoint)
            Dim _pad As gPoint
            Dim _key As PaddingKey
            ' Keys and points are both cloned, so edits to the copy never reach this board's
            ' dictionary. Null paddings stay as null entries.
            For Each kvp As KeyValuePair(Of PaddingKey, gPoint) In _conductor_padding
                _pad = kvp.Value
                _key = kvp.Key._clone()
                If _pad IsNot Nothing Then
                    _result.Item(_key) = _pad.Clone()
                Else
                    _result.Item(_key) = Nothing
                End If
            Next
            Return _result
        End Function

        ''' <summary>
        ''' Copies to those conductors conected to unfloating extensions, the conductor padding values from 
        ''' the supply, that are floating extensions.
        ''' </summary>
        Public Overridable Function _copy_conductor_padding_restricted() As gPoint
            '------------------------------------------------------------------------------
            ' Copy to those conductors conected to unfloating extensions, the 
            ' conductor padding values from the supply, that are floating extensions.
            '------------------------------------------------------------------------------
            If _pad_for_copy Is Nothing Then
                Dim _padding_key As PaddingKey
                For Each _padding_key In _conductor_padding.Keys
                    ' Only the entry keyed by the current supply Group is used. A null padding
                    ' there yields a zero point, and no matching key yields Nothing.
                    If _padding_key._supply Is Group Then
                        Dim _pad As gPoint = _conductor_padding.Item(_padding_key)
                        If _pad IsNot Nothing Then
                            ' This returns the stored instance, not a copy, unlike the
                            ' pending-copy branch below.
                            Return _pad
                        Else
                            Return New gPoint()
                        End If
                    End If
                Next
            Else
                ' A pending copy from a floating supply takes precedence over the dictionary and
                ' is returned as a new point.
                Return New gPoint(_pad_for_copy)
            End If
        End Function

        ''' <summary>
        ''' Resets the conductor padding in the downstream
        ''' </summary>
        Protected Sub _reset_downstream_conductor_paddings()
            '-----------------------------------------------------------------------
            'reset in downstream
            Dim _layout As LayoutOM
            For i As Integer = 0 To Atoms.Length - 1
                _layout = TryCast(_circuit(i), LayoutOM)
                ' Each child that is a layout resets its own padding, so the reset spreads down
                ' the whole tree. Other children are skipped.
                If _layout IsNot Nothing Then _layout._reset_conductor_padding()
            Next
        End Sub

        Protected Overridable Function _corrected_conductor_padding_orientations(ByVal _new_padding As gPoint, _
                                                                                 ByVal _parent_orientation As Algo.Relative) As gPoint
            Dim _result As gPoint
            ' Only the larger absolute component survives, turned onto the axis pointing away from
            ' the parent's side. Example: padding (3, -5) gives (5, 0, 0) for a Left parent and
            ' (0, -5, 0) for a Top parent. Z is always 0. Any other Relative type returns Nothing.
            Dim _distance As Double = Math.Max(Math.Abs(_new_padding.x), Math.Abs(_new_padding.y))
            Select Case _parent_orientation.GetType()
                Case GetType(Algo.Left)
                    _result = New gPoint(_distance, 0, 0)
                Case GetType(Algo.Right)
                    _result = New gPoint(-_distance, 0, 0)
                Case GetType(Algo.Top)
                    _result = New gPoint(0, -_distance, 0)
                Case GetType(Algo.Bottom)
                    _result = New gPoint(0, +_distance, 0)
            End Select
            Return _result
        End Function

        Public Overridable Sub _reset_conductor_padding()
            '-----------------------------------------------------------------------------------'
            ' Reset conductor padding.
            '-----------------------------------------------------------------------------------'
            If Group IsNot Nothing Then
                Dim _key As PaddingKey = _retrieve_key(CType(Group, CircuitOM))
                ' The pending copy is applied once: all other entries are dropped, only this
                ' supply's key keeps the copied padding, and the pending value is cleared. The
                ' downstream reset runs even when nothing was pending.
                If _pad_for_copy IsNot Nothing And _key IsNot Nothing Then
                    _check_undo()
                    _conductor_padding.Clear()
                    _conductor_padding.Item(_key) = New gPoint(_pad_for_copy)
                    _pad_for_copy = Nothing
                End If
                '------------------------------------------------------------
                _reset_downstream_conductor_paddings()
            End If
        End Sub

        Public Overridable Sub _reset_conductor_padding_with_reorientation_internal(ByVal _supply As LayoutOM, _
                                                                                    ByVal _index As UInt32)
            '-----------------------------------------------------------------------------------'
            ' Reset conductor padding.
            '-----------------------------------------------------------------------------------'
            If _supply IsNot Nothing Then
                Dim _key As PaddingKey = _retrieve_key(CType(_supply, CircuitOM), _index)
                ' This expects the dictionary to hold a point for the key. The existing point is
                ' changed in place, so anyone holding that instance sees the new values.
                If _key IsNot Nothing Then
                    _check_undo()
                    Dim _parent_orientation As Algo.Relative
                    _parent_orientation = _supply._absolute_orientation(_supply._side(_index))
                    Dim _new_padding As gPoint = _corrected_conductor_padding_orientations(New gPoint(_conductor_padding.Item(_key)), _parent_orientation)
                    With _conductor_padding.Item(_key)
                        .x = _new_padding.x
                        .y = _new_padding.y
                    End With
                End If
                '------------------------------------------------------------
            End If
        End Sub

        Public Overridable Sub _reset_conductor_padding_with_reorientation_alt()
            '-----------------------------------------------------------------------------------'
            ' Reset conductor padding.
            '-----------------------------------------------------------------------------------'
            Dim _key As PaddingKey = _retrieve_key_from_parent()
            ' Unlike the overload with a supply argument, this one tolerates a missing key or a
            ' null padding. The undo check still runs when nothing changes.
            If _key IsNot Nothing Then
                _check_undo()
                Dim _s As LayoutOM = _key._supply
                Dim _index As UInt32 = _key._index
                Dim _parent_orientation As Algo.Relative
                _parent_orientation = _s._absolute_orientation(_s._side(_index))
                If _conductor_padding.ContainsKey(_key) Then
                    Dim _pad As gPoint = _conductor_padding.Item(_key)
                    If _pad IsNot Nothing Then
                        Dim _new_padding As gPoint = _corrected_conductor_padding_orientations(New gPoint(_pad), _parent_orientation)
                        _pad.x = _new_padding.x
                        _pad.y = _new_padding.y
                    End If
                End If
            End If
        End Sub

        Public Overridable Sub _reset_conductor_padding_with_reorientation()
            '-----------------------------------------------------------------------------------'
            ' Reset conductor padding.
            '-----------------------------------------------------------------------------------'
            Dim _supply As LayoutOM = Group
            If _supply IsNot Nothing Then
                Dim _key As PaddingKey = _retrieve_key(CType(_supply, CircuitOM))
                '------------------------------------
                Dim _parent_orientation As Algo.Relative = _supply._absolute_orientation(_supply._side(_supply._index_of(Me)))

                ' Same rule as _reset_conductor_padding, but the copied padding is turned to face
                ' away from the side of the supply this board hangs on.
                If _pad_for_copy IsNot Nothing And _key IsNot Nothing Then
                    _check_undo()
                    _conductor_padding.Clear()
                    _conductor_padding(_key) = _corrected_conductor_padding_orientations(New gPoint(_pad_for_copy), _parent_orientation)
                    _pad_for_copy = Nothing
                End If
                '------------------------------------------------------------
                _reset_downstream_conductor_paddings()
            End If
        End Sub

        ''' <summary>
        ''' Copy the specific copy of conductor paddings.
        ''' </summary>
        ''' <param name="_circuit">The supply circuit to copy from.</param>
        Public Overridable Sub _copy_from_conductor_paddings_restricted(ByVal _circuit As LayoutOM)
            '----------------------------------------------------------------------
            ' Copy conductor paddings.
            '----------------------------------------------------------------------
            'Copy to those conductors conected to unfloating extensions, the 
            'conductor padding values from the supply, that are floating extensions.
            '-----------------------------------------------------------------------
            _pad_for_copy = _circuit._copy_conductor_padding_restricted()
        End Sub

        ''' <summary>
        ''' Copy the all copy of conductor paddings.
        ''' </summary>
        ''' <param name="_circuit">The circuit to copy from.</param>
        Public Overridable Sub _copy_from_conductor_paddings(ByVal _circuit As LayoutOM, ByVal _old_ecs As MiviTro.Geometry.Matrix, _
                                                             ByVal _new_ecs As MiviTro.Geometry.Matrix)
            '----------------------------------------------------------------------------------------
            ' Copy the paddings.
            '----------------------------------------------------------------------------------------
            _check_undo()
            ' The whole dictionary is replaced by a deep copy of the source's. Nothing from the
            ' previous padding is kept.
            _conductor_padding = _circuit._copy_conductor_padding_dictionary()
        End Sub

#End Region

        ''' <summary>
        ''' Splits the layout.
        ''' </summary>
        Protected Sub MakeSplitDB()
            _check_undo()
            Dim _circuit As CircuitOM
            Dim _parent As LayoutOM
            Dim _i As Integer
            Dim _root_container As RootContainer
            ' The slot index is read before removal so the new split board is placed back in the
            ' same slot.
            _i = Me._parent.List.IndexOf(Me)
            _root_container = _obtain_root_container()
            _parent = Me._parent
            ' A board tracked by the root container is restored before it is removed from its
            ' parent.
            If _root_container._contains_key(Me) Then _parent.Restore(Me)
            _parent.Remove(CUInt(_i), False, False)
            _root_container._remove_group_all(Me)
            ' The extension is created on the parent field. The local _parent is used only for
            ' Restore and Remove.
            _circuit = CType(CType(Me._parent, ExtendableOM).Extend("bar", CUInt(_i), TreeNode), CircuitOM)
            _circuit.TreeNode = TreeNode
            _circuit._conductor_label(CType(TreeNode(), element).CableLabelForSchematic)
            _circuit._general_label(CType(TreeNode(), element).getDescriptionForSchematic())
            MoveElements(Me, _circuit)
        End Sub

        ''' <summary>
        ''' Makes to regular db
        ''' </summary>
        Protected Sub MakeRegularDB()
            _check_undo()
            Dim _circuit As CircuitOM
            Dim _parent As LayoutOM
            Dim _i As Integer
            _i = Me._parent.List.IndexOf(Me)
            _parent = Me._parent
            _parent.Remove(CUInt(_i), False, False)
            _obtain_root_container()._remove_group_all(Me)
            ' Single-phase boards become a 1-phase DIN rail and all other phases a 3-phase rail.
            ' The phase is copied over, and the db's ExtendedTag points at the new board.
            If Phase = Global.ElectricalOMCommon.Elements.Phase.L1 Or _
                Phase = Global.ElectricalOMCommon.Elements.Phase.L2 Or _
                Phase = Global.ElectricalOMCommon.Elements.Phase.L3 Then
                _circuit = New _1PhDinRail("distribution_board_h15_", Algo._bottom)
            Else
                _circuit = New _3PhDinRail("distribution_board_h15_", Algo._bottom)
            End If
            _circuit.Phase = Phase
            _circuit.TreeNode = TreeNode
            Me.TreeNode.ExtendedTag = _circuit   'the extended tag for everyone.
            ' The new board goes into the slot the old one occupied.
            _parent.Add(_circuit, CUInt(_i))
            _circuit._conductor_label(CType(TreeNode(), element).CableLabelForSchematic)
            _circuit._general_label(CType(TreeNode(), element).getDescriptionForSchematic)
            MoveElements(Me, _circuit)
        End Sub

        ''' <summary>
        ''' Moves the elements from the old circuit to the new.
        ''' </summary>
        ''' <param name="from_circuit">The circuit the elements are taken from.</param>
        ''' <param name="to_circuit">The circuit the elements are moved to.</param>
        Public Shared Sub MoveElements(ByVal from_circuit As LayoutOM, ByVal to_circuit As LayoutOM)
            Dim _list As BasicContainer(Of CircuitOM) = from_circuit.List
            Dim _t As CircuitOM
            Dim i As Integer
            Dim _placed_on_grid As Boolean
            Dim _fcr As Boolean
            ' The target is sized to the source first so every slot index below is valid there.
            ' The device set is copied before any circuit moves, and device installation stays off
            ' until every circuit has moved.
            to_circuit.Resize(from_circuit.List.Length)
            to_circuit.Internal._copy_devices(from_circuit.Internal)
            Dim _new_id As Guid = to_circuit.DisableInstallDevices()
            For i = 0 To _list.Length - 1
                ' ActualStore gives the stored circuit. Indexing the list gives whether it is
                ' placed on the grid. Empty slots are skipped, and every circuit keeps its slot
                ' index.
                _t = _list.ActualStore(i)
                If _t Is Nothing Then Continue For
                _placed_on_grid = CBool(_list(i))
                ' Both flags are read from the source before the circuit is removed from it.
                _fcr = CBool(CType(from_circuit, CircuitOM)._obtain_root_container()._contains_key(_t))
                from_circuit._RemoveNoLayout(_t, False)
                ' Grid-placed circuits are added without layout, then paged if the root container
                ' tracks them and collapsed otherwise. Circuits not on the grid use the normal
                ' Add.
                If _placed_on_grid Then
                    If _fcr Then
                        to_circuit._AddNoLayout(_t, CUInt(i))
                        to_circuit.PageInternal(CUInt(i))
                    Else
                        to_circuit._AddNoLayout(_t, CUInt(i))
                        to_circuit.Collapse(CUInt(i))
                    End If
                Else
                    to_circuit.Add(_t, CUInt(i))
                End If
            Next
            to_circuit.EnableInstallDevices(_new_id)
        End Sub

        ''' <summary>
        ''' Removes the place holders
        ''' </summary>
        Public Overridable Sub RemovePlaceHolders()
            ' NoRegrow is cleared when placeholders were removed. This never sets it from False to
            ' True.
            NoRegrow = NoRegrow And Not Internal._remove_placeholders()
        End Sub

        '-----------------------------------
        ' related to layout    
        '-----------------------------------
#Region "related to layout"

        Protected Sub _clean_up()
            _after_modification(True)
            RaiseDrawConductorAbove(False)
        End Sub

        Protected Function _condition_for_layout_final_circuit(ByVal circuit As CircuitOM) As Boolean
            ' This reads: not (compacted Or (hidden in normal mode And not forced)). In compacted
            ' mode final circuits are never laid out here.
            Return Not (CompactedMode OrElse circuit._hidden_for_normal_mode AndAlso Not circuit._forced_display)
        End Function

        ' layout final circuit
        Protected Overridable Sub _f(ByVal circuit As CircuitOM)
            If _condition_for_layout_final_circuit(circuit) Then LayoutFinalCircuit(circuit, True)
        End Sub

        ' layout final circuit index
        Protected Overridable Sub _f(ByVal circuit As CircuitOM, ByVal index As UInt32)
            If _condition_for_layout_final_circuit(circuit) Then LayoutFinalCircuit(circuit, index, True)
        End Sub

        ' layout distribution circuit
        Protected Overridable Sub _d(ByVal circuit As CircuitOM, Optional ByVal _do_clean_up As Boolean = True)
            ' Rearrangement is cleared so only a request raised by this layout triggers the rerun.
            ' The rerun happens under ForceLayout and skips clean-up, so clean-up runs once, at
            ' this outer level.
            Rearrangement = False  'form the standard end.
            LayoutDistributionCircuit(circuit)
            If Rearrangement Then  'we need to rerun the command
                Rearrangement = False
                Dim _id As Guid = ForceLayout()
                _d(circuit, False)
                DisableForceLayout(_id)
            End If
            '------------------------------------------------------
            If _do_clean_up Then _clean_up()
            '------------------------------------------------------
        End Sub

        ' layout distribution circuit index
        Protected Overridable Sub _d(ByVal circuit As CircuitOM, ByVal index As UInt32, Optional ByVal _do_clean_up As Boolean = True)
            Rearrangement = False  'form the standard end.
            LayoutDistributionCircuit(circuit, index)
            If Rearrangement Then  'we need to rerun the command
                Rearrangement = False
                Dim _id As Guid = ForceLayout()
                _d(circuit, index, False)
                DisableForceLayout(_id)
            End If
            '------------------------------------------------------
            If _do_clean_up Then _clean_up()
            '------------------------------------------------------
        End Sub

        Protected Overridable Sub _l(ByVal _final_circuits As Boolean, Optional ByVal _do_clean_up As Boolean = True)
            Rearrangement = False  'form the standard end.
            Layout(_final_circuits)
            If Rearrangement Then  'we need to rerun the command
                Rearrangement = False
                Dim _id As Guid = ForceLayout()
                ' The rerun lays out without final circuits and does its own clean-up, so clean-up
                ' may run both inside the forced pass and after it.
                _l(False, True)  '04-02-2014
                DisableForceLayout(_id)
            End If
            '------------------------------------------------------
            If _do_clean_up Then _clean_up()
            '------------------------------------------------------
        End Sub

        Protected Overridable Sub _l(ByVal _final_circuits As Boolean, _
                                        ByVal _side As VDFTypes.FeederSide, _
                                        Optional ByVal _do_clean_up As Boolean = True)
            Rearrangement = False  'form the standard end.
            Layout(_side, _final_circuits)
            If Rearrangement Then  'we need to rerun the command
                Rearrangement = False
                Dim _id As Guid = ForceLayout()
                ' On a side, the rerun skips clean-up, leaving it to this outer call.
                _l(False, _side, False) '04-02-2014
                DisableForceLayout(_id)
            End If
            '------------------------------------------------------
            If _do_clean_up Then _clean_up()
            '------------------------------------------------------
        End Sub

#Region "layout suite"

        Protected Sub _send_board_for_layout_internal(ByVal [where] As CircuitOM, ByVal index As UInt32)
            Dim _layout As LayoutOM = TryCast([where], LayoutOM)
            If Not _layout._acting_extension Then
                If [where].Layer Is Layer And Not [where].IsManualMode Then
                    _d([where], True)
                End If
            Else
                _l(True, True)
            End If
        End Sub

        ''' <summary>
        ''' Sends the current board layout to the conected circuits for layout.
        ''' </summary>
        Public Overridable Sub _SendForLayout(ByVal [where] As CircuitOM)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then Exit Sub
            '---------------------------------------------------------------------
            Dim _layout As LayoutOM = TryCast([where], LayoutOM)
            ' A non-extension layout child gets its own distribution layout, but only on the same
            ' layer and outside manual mode. An extension child relays out this whole board. Any
            ' other circuit is laid out as a final circuit.
            If _layout IsNot Nothing Then
                If Not _layout._acting_extension Then
                    If [where].Layer Is Layer And Not [where].IsManualMode Then
                        _d([where], True)
                    End If
                Else
                    _l(True, True)
                End If
            Else
                _f([where])
            End If
        End Sub

        ''' <summary>
        ''' Sends the current board layout to the conected circuits for layout.
        ''' </summary>
        Public Overridable Sub _SendForInitialLayout(ByVal [where] As CircuitOM)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then Exit Sub
            '---------------------------------------------------------------------
            Dim _layout As LayoutOM = TryCast([where], LayoutOM)
            ' In compacted mode only layout children cause a full layout; final circuits are left
            ' alone.
            If CompactedMode Then
                If _layout IsNot Nothing Then
                    _l(True, True)
                End If
            Else
                ' A pending NeedsLayout or an extension child relays out the whole side the child
                ' hangs on instead of the child alone.
                If Not (_layout IsNot Nothing AndAlso _layout._acting_extension) And Not NeedsLayout Then
                    If _layout IsNot Nothing Then
                        If [where].Layer Is Layer And Not [where].IsManualMode Then
                            _d([where], True)
                        End If
                    Else
                        _f([where])
                    End If
                Else
                    _l(True, _side(_index_of([where])), True)
                End If
            End If
        End Sub

        ''' <summary>
        ''' _SendForLayout
        ''' </summary>
        Public Overridable Sub _SendForLayout(ByVal [where] As CircuitOM, ByVal index As UInt32)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then Exit Sub
            '---------------------------------------------------------------------
            Dim _layout As LayoutOM = TryCast([where], LayoutOM)
            If _layout IsNot Nothing Then
                If Not _layout._acting_extension Then
                    If [where].Layer Is Layer And Not [where].IsManualMode Then
                        _d([where], index, True)
                    End If
                Else
                    _l(True, _side(index), True)
                End If
            Else
                _f([where], index)
            End If
        End Sub

        ''' <summary>
        ''' _SendForInitialLayout
        ''' </summary>
        Public Overridable Sub _SendForInitialLayout(ByVal [where] As CircuitOM, ByVal index As UInt32)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then Exit Sub
            '---------------------------------------------------------------------
            Dim _layout As LayoutOM = TryCast([where], LayoutOM)
            If Not (_layout IsNot Nothing AndAlso _layout._acting_extension) And Not NeedsLayout Then
                If _layout IsNot Nothing Then
                    If [where].Layer Is Layer And Not [where].IsManualMode Then
                        _d([where], index, True)
                    End If
                Else
                    _f([where], index)
                End If
            Else
                ' On this path the side layout goes through _RunLayout, so a suppressed layout is
                ' recorded as pending for that side.
                _RunLayout(_side(index), True)
            End If
        End Sub

        ''' <summary>
        ''' Runs the layout command for the current board.
        ''' </summary>
        Public Overridable Sub _RunLayout(Optional ByVal _final_circuits As Boolean = True)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout OrElse _obtain_root_container() Is Nothing OrElse _obtain_root_container().NoLayout Then
                ' When layout is suppressed or no root container exists, the request is remembered
                ' in NeedsLayout to run later.
                NeedsLayout = True
            Else
                _l(_final_circuits, True)
                NeedsLayout = False
            End If
            '---------------------------------------------------------------------
        End Sub

        ''' <summary>
        ''' Handles adjustment process
        ''' </summary>
        Public Overridable Sub HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then Exit Sub
            '---------------------------------------------------------------------
            _HandleAdjustment(_side)
            ' Clean-up runs only after an adjustment that actually happened; the early exit skips
            ' it.
            _clean_up()
        End Sub

        Public Overridable Sub HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then Exit Sub
            '---------------------------------------------------------------------
            _HandleAdjustmentDistributionCircuits(_side)
            _clean_up()
        End Sub

        Public Overridable Sub _RunLayout(ByVal side As VDFTypes.FeederSide, _
                                        Optional ByVal _final_circuits As Boolean = True)
            '---------------------------------------------------------------------
            ' Verification for some conditions regarding the current Form.
            '---------------------------------------------------------------------
            If _no_layout Or _obtain_root_container().NoLayout Then
                ' The pending flag is kept per side, so only the requested side is marked.
                set_NeedsLayout(side, True)
            Else
                _l(_final_circuits, side, True)
                set_NeedsLayout(side, False)
            End If
            '---------------------------------------------------------------------
        End Sub

#End Region

#End Region

    End Class

End Namespace
