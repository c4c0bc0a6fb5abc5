Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace Layouts


''' <summary>
''' Basic Layout Radial is a generalized class. from which inherit all dereived classes to implement
''' the specialized classes
''' </summary>
''' <typeparam name="SourceType">Specialized Layout Class dynamicly parameterized for Basic Layout</typeparam>
<Serializable()>
Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, New, FeederOM}) : Inherits BasicGroup(Of SourceType) : Implements LayoutOM

#Region "Properties / Methods for Layout Actions"

''' <summary>
''' A circuit that is not single phase covers three entries, so the next two are skipped. When no
''' visible empty way is found, the result is Nothing, which reads as False in Boolean tests.
''' </summary>
Public Function _has_empty_ways_visible()
  Dim ind = _position_information(False)
  Dim kc As CircuitOM
  For i = 0 To ind.Count - 1
   kc = ind(i)._circuit
   If kc IsNot Nothing Then
    If Not kc.Phase._single_phase Then i += 2
   Else
    If Internal._way_visible(_internal_index(ind(i)._index), _side(ind(i)._index)) Then Return True
   End If
  Next
 End Function

 Public Overridable Sub MoveDeviceLabelAt(_grip_selection() As Object, _cursor_pos As gPoint)
  MoveDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
 End Sub

 Public Overridable Sub MoveExternalDeviceLabelAt(_grip_selection() As Object, _cursor_pos As gPoint)
  MoveExternalDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
 End Sub

 Public Overridable Function DeviceLabelLocation(_grip_selection() As Object)
  Return Internal._device_label_location(_internal_index(_grip_selection(1)), _grip_selection(2), _side(_grip_selection(1)))
 End Function

 Public Overridable Function ExternalDeviceLabelLocation(_grip_selection() As Object)
  Return Internal._external_device_label_location(_internal_index(_grip_selection(1)), _grip_selection(2), _side(_grip_selection(1)))
 End Function

#End Region

#Region "Draw Conductors for Switchboards database || for Bus Bar Driven Feeders"

 Public Sub _draw_conductors_manual_mode()
  ' Guards against re-entry while the conductors raised below are drawn.
  If (_drawing_conductors_manual_mode) Then Exit Sub
  _drawing_conductors_manual_mode = True

  Dim ind = _position_information(False)
  For Each _pi In ind
   Dim _l = TryCast(_pi._circuit, LayoutOM)
   ' AndAlso binds tighter than OrElse, so a switchboard is drawn whether or not it is in manual
   ' mode.
   If _l IsNot Nothing AndAlso _pi._circuit.IsManualMode OrElse TypeOf _l Is SwitchBoardOM Then _pi._circuit.RaiseDrawConductor()
  Next
  _drawing_conductors_manual_mode = False
 End Sub

#End Region

#Region "Layout Dependent Determinations"

  Protected Overridable Sub _layout_dependents_internal(who As CircuitOM, Optional _same_orientation As Boolean = True)
   Dim _orientation As Algo.Relative

   If TypeOf who Is LayoutOM Then
    ' A nested layout gets its orientation flipped directly. Other circuits are instead told which
    ' feeder side to use.
    _make_orientation_same(who, Not _same_orientation, False)
   Else
    Dim _side As FeederSide = FeederSide.One
    If Not _same_orientation Then _side = FeederSide.Two

    who.LayoutDependentFigure(Internal.ECSMatrix, _side)
   End If

   ' The receiver always gets this layout's orientation, mirrored when the circuit faces the other
   ' way.
   If _same_orientation Then _orientation = Orientation Else _orientation = Algo._mirror(Orientation)
   who.LayoutDependentReceiver(_orientation)
  End Sub

  Protected Overridable Sub _layout_dependents() Implements LayoutOM._layout_dependents
   Dim kc As CircuitOM
   For i As Integer = 0 To Atoms.Length - 1
    kc = _circuit(i)
    If kc IsNot Nothing Then _layout_dependents_internal(kc, True)
   Next
  End Sub

#End Region

#Region "Auto Remove Devices in Modules with Empty Ways"

  Public Overridable Sub _clear_empty_modules() Implements LayoutOM._clear_empty_modules
   Dim _feeder_side As FeederSide
   Dim _index As Integer
   Dim kc As CircuitOM
   ' NotSet, L1 and L2 take one module way. Every other phase takes three, so the next two ways
   ' are skipped. Only ways with no circuit lose their devices.
   For i As Integer = 0 To Atoms.Length - 1
    kc = _circuit_extended(i, False)
    If kc IsNot Nothing Then
     Select Case kc.Phase
      Case Phase.NotSet, Phase.L1, Phase.L2

      Case Else
       i += 2
     End Select
    Else
     _index = _internal_index(i)
     _feeder_side = _side(i)
     Internal._remove_all_devices(_index, _feeder_side)
    End If
   Next
  End Sub

 Public Function BusBarFromPhase() As Object
  Dim _bus_bar As CircuitOM

  If Phase = Phase.THR_3_N Then _bus_bar = New _3PhBusBar("distribution_board_h15_") Else _bus_bar = New _1PhBusBar("distribution_board_h15_")
  _bus_bar.Phase = Phase
  Return _bus_bar
 End Function

 Public Function DinRailFromPhase() As Object
  Dim _bus_bar As CircuitOM

  If Phase = Phase.THR_3_N Then _bus_bar = New _3PhLeveledRail("distribution_board_h15_") Else _bus_bar = New _1PhLeveledRail("distribution_board_h15_")
  _bus_bar.Phase = Phase
  Return _bus_bar
 End Function

#End Region

#Region "Modified Position Properties - Section Padding"

 Private Property _pX As Double Implements LayoutOM.PositionX
  Set(value As Double)
   ' An undo step is recorded only on a real change, so setting the same position again adds none.
   If value <> pX Then
    _check_undo()
    pX = value
   End If
  End Set
  Get
   Return pX
  End Get
 End Property

 Private Property _pY As Double Implements LayoutOM.PositionY
  Set(value As Double)
   If value <> pY Then
    _check_undo()
    pY = value
   End If
  End Set
  Get
   Return pY
  End Get
 End Property

 ''' <summary>
 ''' Checks t1 before t2, and R before D, against the opposite of each direction. The first match
 ''' wins. The result is the offset from that pivot to the origin along one axis only. For example,
 ''' R projecting X as 1 and t1 as -1 gives (dx, 0). With no match the result is a zero point.
 ''' </summary>
 Public Function _off_pair(Of R As {New, Algo.Relative}, D As {New, Algo.Cumulative})(_t1 As Algo.Relative, _t2 As Algo.Relative) As gPoint
  Dim _pivot As gPoint, _relative As New R, _diminutive As New D
  Dim p_x1, p_y1, p_x2, p_y2 As Double
  p_x1 = _t1.ProjectX(1) : p_y1 = _t1.ProjectY(1)
  p_x2 = _t2.ProjectX(1) : p_y2 = _t2.ProjectY(1)


  If p_x1 <> 0 And p_x1 = -_relative.ProjectX(1) Then
   _pivot = _relative._pivot(BoundingBox)
   _pivot = Origin(False) - _pivot
   _pivot.y = 0.0
   Return _pivot
  ElseIf p_y1 <> 0 And p_y1 = -_relative.ProjectY(1) Then
   _pivot = _relative._pivot(BoundingBox)
   _pivot = Origin(False) - _pivot
   _pivot.x = 0.0
   Return _pivot
  ElseIf p_x1 <> 0 And p_x1 = -_diminutive.ProjectX(1) Then
   _pivot = _diminutive._pivot(BoundingBox, True)
   _pivot = Origin(False) - _pivot
   _pivot.y = 0.0
   Return _pivot
  ElseIf p_y1 <> 0 And p_y1 = -_diminutive.ProjectY(1) Then
   _pivot = _diminutive._pivot(BoundingBox, True)
   _pivot = Origin(False) - _pivot
   _pivot.x = 0.0
   Return _pivot
  ElseIf p_x2 <> 0 And p_x2 = -_relative.ProjectX(1) Then
   _pivot = _relative._pivot(BoundingBox)
   _pivot = Origin(False) - _pivot
   _pivot.y = 0.0
   Return _pivot
  ElseIf p_y2 <> 0 And p_y2 = -_relative.ProjectY(1) Then
   _pivot = _relative._pivot(BoundingBox)
   _pivot = Origin(False) - _pivot
   _pivot.x = 0.0
   Return _pivot
  ElseIf p_x2 <> 0 And p_x2 = -_diminutive.ProjectX(1) Then
   _pivot = _diminutive._pivot(BoundingBox, True)
   _pivot = Origin(False) - _pivot
   _pivot.y = 0.0
   Return _pivot
  ElseIf p_y2 <> 0 And p_y2 = -_diminutive.ProjectY(1) Then
   _pivot = _diminutive._pivot(BoundingBox, True)
   _pivot = Origin(False) - _pivot
   _pivot.x = 0.0
   Return _pivot
  Else
   _pivot = New gPoint
   Return _pivot
  End If
 End Function

#End Region

#Region "Legacy Properties / Functions without domain usage"

 Public Property _bypass_repositioning As Boolean
  Get
   Return __bypass_repositioning
  End Get
  Set(value As Boolean)
   __bypass_repositioning = value
  End Set
 End Property

#End Region

 Protected Function _condition_for_regrow_if_undergoing_section_pasting(_root_container As RootContainer)
  Return _root_container._performing_extension_action AndAlso Not NoRegrow
 End Function

 Protected Function _regrow_ok(ByRef _db As DistributionBoard, _root_container As RootContainer) As Boolean

  _db = TryCast(TreeNode, DistributionBoard)
  ' The result starts as the board's own NoRegrow flag and is then reused in the test below.
  If _db IsNot Nothing Then _regrow_ok = _db.NoRegrow
  ' A section paste regrows unless NoRegrow is set, whatever the other conditions.
  If _condition_for_regrow_if_undergoing_section_pasting(_root_container) Then Return True 'Because it solves all the problems for nested branches scenario.
  If Not Floating Then
   ' And binds tighter than OrElse. A compacted board with visible empty ways regrows even when a
   ' NoRegrow flag is set.
   If Not NoRegrow And Not _regrow_ok OrElse (CompactedMode AndAlso _has_empty_ways_visible()) Then
    If Not Source._part_of_layout Then Return Not RootContainer._deserializing
   End If
  End If
  Return False
 End Function

 Protected Function _fix_for_old_projects() As Boolean
  ' Repositioning is held off only while old device orientations are corrected.
  _bypass_repositioning = True
  _fix_for_old_projects = _put_devices_into_orientation()
  _bypass_repositioning = False
 End Function

 Protected Overridable Sub _do_the_preparations()
  Internal._preparations()
 End Sub

  Public Overrides Property Document As vdDocument
   Set(value As vdDocument)
    ' hx stops a nested assignment from running the steps below twice.
    If hx OrElse value Is Nothing Then Exit Property

    hx = True

    Dim _db As DistributionBoard = Nothing
    ' Both layout needs are read before the base assignment changes the state they depend on.
    Dim _need_layout = (_parent IsNot Nothing AndAlso _parent._will_run_layout()),
     _run_layout = _will_run_layout(),
     _re_layout As Boolean = False, _disable_layout_before_draw_guid, _disable_layout_after_guid, _disable_layout_right_after_guid As Guid, _overlapping_disabled As Guid

    Dim _root_container = CType(RootContainer.ProjectResources(value)._root_container, RootContainer)
    _overlapping_disabled = _root_container.DisableOverlapping

    Dim _no_layout_updates As Boolean = RootContainer._deserializing OrElse _root_container._schematics_control._print_preview

    If _no_layout_updates Then
     'NOTHING ON LAYOUT UPDATES FOR PRINT PREVIEW MODE
    Else
     If _run_layout OrElse _need_layout Then
      _re_layout = True

      ' Layout and conductor drawing are held off while the base document is assigned, then
      ' enabled again before the single layout run below.
      _disable_layout_before_draw_guid = DisableLayout()
      _disable_layout_after_guid = DisableLayoutHandlerAfter()
      _disable_layout_right_after_guid = DisableRaiseDrawConductorAbove()
     End If
    End If

    ' Decided before the document is assigned, so it reflects the state before the board joins.
    Dim _regrow_new_modules = _regrow_ok(_db, _root_container)

    MyBase.Document = value

    If _re_layout Then
     EnableLayout(_disable_layout_before_draw_guid)
     EnableLayoutHandlerAfter(_disable_layout_after_guid)
     EnableRaiseDrawConductorAbove(_disable_layout_right_after_guid)
    End If

    Dim _fix_once As Boolean = False
    If RootContainer._deserializing AndAlso _root_container._needs_corrections_for_device_orientations Then _fix_once = _fix_for_old_projects()

    ' Pending preparations are skipped when the orientation fix for old projects ran.
    If Not _fix_once AndAlso Internal.PendingPreparations Then _do_the_preparations()

    If Not _no_layout_updates Then
     If _regrow_new_modules Then
      Regrow()
      NoRegrow = True
      If _db IsNot Nothing Then _db.NoRegrow = True
     Else
      If _run_layout Then _RunLayout(True) Else _refresh()
     End If
    End If

    ' After the first join, later assignments neither regrow nor run the initial layout again.
    NoRegrow = True
    NoInitialLayout = True

    _root_container.EnableOverlapping(_overlapping_disabled)

    EnableLayoutHandlerAfter(_disable_layout_after_guid)
    EnableRaiseDrawConductorAbove(_disable_layout_right_after_guid)
    hx = False

   End Set
   Get
    Return MyBase.Document
   End Get
  End Property

  ''' <summary>
  ''' Counts supplies over every switchboard, leaving out empty ones and single sources. The display
  ''' index is the 1-based count at the matching switchboard. Both values add to what the caller
  ''' passes in. Example: with 2 and 3 counted supplies and a match at the second supply of the
  ''' second switchboard, the index is 4 and the length is 5.
  ''' </summary>
  Protected Sub _switchboards_padding_information_internal(_dbs As IEnumerable(Of CircuitOM), _source As LayoutOM, _switchboard As SwitchBoardOM, ByRef _display_index As UInteger, ByRef _display_length As UInteger, _side As FeederSide)

   Dim _sb As SwitchBoardOM, _kc As LayoutOM, _supplies As BasicContainer(Of CircuitOM)
   For Each kc In _dbs
    _sb = TryCast(kc, SwitchBoardOM)
    If _sb IsNot Nothing Then
     _supplies = _sb.Supplies
     For i As Integer = 0 To _supplies.Length - 1
      ' CType requires each supply to be Nothing or a LayoutOM.
      _kc = CType(_supplies(i), LayoutOM)
      If _kc Is Nothing OrElse TypeOf _kc Is SingleSourceOM Then Continue For
      _display_length += 1UI
      If _sb.Switchboards(i) Is _switchboard Then _display_index = _display_length
     Next
    End If
   Next
  End Sub

  Public Overridable Sub _switchboards_padding_information(_source As LayoutOM, _switchboard As SwitchBoardOM, ByRef _display_index As UInteger,
                                                           ByRef _display_length As UInteger, Optional _side As FeederSide = FeederSide.One) _
                                                          Implements LayoutOM._switchboards_padding_information
   _switchboards_padding_information_internal(_obtain_managed_dbs(Nothing, _side, True), _source, _switchboard, _display_index, _display_length, _side)
  End Sub

 Public Function Pivot(_list As Object, t As Object) As gPoint
  Dim _pivot, _probe As gPoint
  Dim p_x = t.ProjectX(1), p_y = t.ProjectY(1)

  _pivot = Nothing
  Dim f As Func(Of gPoint, gPoint, Integer)
  ' A negative direction keeps the point that is greatest on both axes; otherwise the point that
  ' is least on both is kept. A probe replaces the pivot only if it beats it on both axes, so the
  ' list order matters. An empty list gives Nothing.
  If p_x + p_y < 0 Then
   f = Function(pt1 As gPoint, pt2 As gPoint) If(pt1.y >= pt2.y AndAlso pt1.x >= pt2.x, 1, 0)
  Else
   f = Function(pt1 As gPoint, pt2 As gPoint) If(pt1.y <= pt2.y AndAlso pt1.x <= pt2.x, 1, 0)
  End If

  For Each _item In _list

   With _item
    _probe = t.TerminalPoint(.BoundingBox)
   End With

   If _pivot Is Nothing Then
    _pivot = _probe
   Else
    If f(_probe, _pivot) = 1 Then _pivot = _probe
   End If
  Next

  Return _pivot
 End Function

 Public Sub ExtensionsHandler()
  ' Nothing happens while copying or with no parent.
  If Copying Or _parent Is Nothing Then Exit Sub

  Dim _node = CType(_source.TreeNode, Object)

  If _node.isSplitDb And _acting_extension Then
   MakeSplitDB()
  Else
   If Not _node.isSplitDb And _acting_extension Then MakeRegularDB()
  End If
 End Sub

 ''' <summary>
 ''' Phases not listed give Nothing.
 ''' </summary>
 Public Shared Function _number_of_modules(kc As CircuitOM)
  Select Case kc.Phase
   Case Phase.NotSet : Return 1

   Case Phase.L1 : Return 1
   Case Phase.L2 : Return 1

   Case Phase.THR_2_N : Return 2
   Case Phase.THR_3_1N : Return 2
   Case Phase.THR_3_2N : Return 2

   Case Phase.THR_3_N : Return 3
   Case Else : Return Nothing
  End Select
 End Function

 Public Overridable Function _copy_conductor_padding_dictionary() As Wintellect.PowerCollections.DictionaryImplementation(Of PaddingKey, gPoint)
  ' Keys and points are copied so edits to the copy leave the original untouched. Null paddings
  ' stay null.
  Dim _dictionary = New Wintellect.PowerCollections.DictionaryImplementation(Of PaddingKey, gPoint), _value As gPoint, _key As PaddingKey
  For Each kvp In _conductor_padding
   _value = kvp.Value
   _key = kvp.Key._clone
   If _value IsNot Nothing Then
    _dictionary(_key) = CType(_value.Clone, gPoint)
   Else
    _dictionary(_key) = CType(Nothing, gPoint)
   End If
  Next
  Return _dictionary
 End Function

 Public Overridable Function _copy_conductor_padding_restricted() As gPoint
  ' The stored padding for the group's own supply is returned as is, not copied. With no such key
  ' the result is Nothing.
  If _pad_for_copy Is Nothing Then
   For Each _key In _conductor_padding.Keys
    If _key._supply Is Group Then
     Dim _padding = _conductor_padding(_key)
     If _padding IsNot Nothing Then
      Return _padding
     Else
      Return New gPoint
     End If
    End If
   Next
  Else
   Return New gPoint(_pad_for_copy)
  End If
 End Function

 Protected Sub _reset_downstream_conductor_paddings()
  Dim kc As LayoutOM

  For i As Integer = 0 To Atoms.Length - 1
   kc = TryCast(_circuit(i), LayoutOM)
   If kc IsNot Nothing Then kc._reset_conductor_padding() 'of the layout member
  Next
 End Sub

  Protected Overridable Function _corrected_conductor_padding_orientations(_new_padding As gPoint, _parent_orientation As Algo.Relative) As gPoint
   ' Keeps the longer component on the axis of the parent side. For example, (3, -5) with a Left
   ' parent gives (5, 0, 0). Other orientation types give Nothing.
   Dim _length = Math.Max(Math.Abs(_new_padding.x), Math.Abs(_new_padding.y))

   Select Case _parent_orientation.GetType
    Case GetType(Algo.Left) : Return New gPoint(_length, 0.0, 0.0)
    Case GetType(Algo.Right) : Return New gPoint(-_length, 0.0, 0.0)
    Case GetType(Algo.Top) : Return New gPoint(0.0, -_length, 0.0)
    Case GetType(Algo.Bottom) : Return New gPoint(0.0, _length, 0.0)
    Case Else
   End Select
  End Function


 End Class

End Namespace
