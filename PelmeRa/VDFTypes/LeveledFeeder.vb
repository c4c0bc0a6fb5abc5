' Sends each way-indexed feeder operation either to this feeder or to one of the lower levels of
' the LeveledOM group it belongs to. Almost every override asks the group, through
' _determine_level_and_local_index, whether a global way index falls inside a LowerLeveledFeeder.
' If it does, the call goes to that level with the local index the group reports; if not, MyBase
' handles it with the original index. When ref or ref.Group is Nothing, subs do nothing and
' functions return their type's default, with a few explicit fallbacks such as HasWay and
' _get_spare_spd_label_height. Whole-feeder operations (recoloring, undocumenting, collecting user
' figure holders, exploding) act on this feeder first and then on every lower level, and Update
' and _update ask the group to redraw after the base has refreshed.
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports VDFeeders
Namespace VDFTypes
''' <summary>
''' Marked for serialization. Deserialization goes through the SerializationInfo constructor below,
''' which lets the base read the state and does not call _Defaults.
''' </summary>
<Serializable>
Public Class LeveledFeeder
    Inherits MixedFeeder

    ''' <summary>
    ''' New instance: only _Defaults runs after the implicit base constructor. Nothing in this class
    ''' assigns ref, so until ref.Group is set the index-based members below do nothing or return
    ''' defaults.
    ''' </summary>
    Sub New()
        _Defaults()
    End Sub
    ''' <summary>
    ''' Copy constructor used by Clone. The base copies cp first, and _Defaults runs afterwards, so
    ''' any defaults it sets would override copied values rather than be overwritten by them.
    ''' </summary>
    Sub New(ByVal cp As LeveledFeeder)
        MyBase.New(cp)
        _Defaults()
    End Sub

    ''' <summary>
    ''' Deserialization constructor: all state comes from the base reading info and context. Unlike
    ''' the other constructors it does not call _Defaults.
    ''' </summary>
    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)

    End Sub


    ''' <summary>
    ''' Empty hook called by the non-serialization constructors after base construction; any
    ''' per-instance default placed here applies to new and copied feeders alike.
    ''' </summary>
    Protected Sub _Defaults() : End Sub

    ''' <summary>
    ''' Behaves exactly like New(cp): _placeholder is never read, so the overload only gives callers
    ''' a separate signature.
    ''' </summary>
    Public Sub New(ByVal cp As LeveledFeeder, ByVal _placeholder As Object)
        MyBase.New(cp)
        _Defaults()
    End Sub

    ''' <summary>
    ''' Builds the copy through the copy constructor, so the clone keeps the LeveledFeeder runtime
    ''' type and with it the level routing of every override below.
    ''' </summary>
    Public Overrides Function Clone() As BaseShape
        Return New LeveledFeeder(Me)
    End Function

    ''' <summary>
    ''' The base update runs first, and then the owning group redraws its graphics, so the group
    ''' works from the feeder's refreshed state.
    ''' </summary>
    Public Overrides Sub Update()
        MyBase.Update()

        ' ref?.Group is Nothing both when ref is Nothing and when it has no group; in either case
        ' the group redraw is skipped. DirectCast raises InvalidCastException if Group is not a
        ' LeveledOM.
        If ref?.Group IsNot Nothing Then DirectCast(ref.Group, LeveledOM)._update_graphics()
    End Sub

    ''' <summary>
    ''' Same order as Update, but on the internal _update path, which asks the group for its
    ''' alternate graphics refresh (_alt_update_graphics) instead of _update_graphics.
    ''' </summary>
    Public Overrides Sub _update()
        MyBase._update()
        If ref?.Group IsNot Nothing Then DirectCast(ref.Group, LeveledOM)._alt_update_graphics()
    End Sub

    ''' <summary>
    ''' Fills in the shape a call should act on: an argument that is already set is kept, and
    ''' Nothing is replaced by this feeder. Because the parameter is ByRef, the caller's own
    ''' variable ends up pointing at Me when it held Nothing.
    ''' </summary>
    Protected Sub _target_of_invocation(ByRef _appropriate_graphic As MixedFeeder)
        _appropriate_graphic = If(_appropriate_graphic, Me)
    End Sub

    ''' <summary>
    ''' Standard routing shape for this class. The group maps the global way index to the
    ''' LowerLeveledFeeder that owns it, plus a position local to that level. A level result
    ''' receives the local index; Nothing means this feeder owns the way, and the base removes it
    ''' using the original index. Without a group nothing is removed at all, not even by the base.
    ''' </summary>
    Public Overrides Sub _remove_extension_at(index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l As LowerLeveledFeeder
            ' The second argument is Nothing in every call in this class. lindex is read
            ' afterwards as the way's index within the returned level; for instance, if the group
            ' reports local index 2 for global way 7, the level's _remove_extension_at receives 2.
            _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, lindex)

            ' lindex is an Integer going into the level's UInteger parameter, so it is narrowed
            ' implicitly and has to be non-negative to convert.
            If _l IsNot Nothing Then _l._remove_extension_at(lindex, side) Else MyBase._remove_extension_at(index, side)
        End If

    End Sub

    Public Sub _set_way_color_internal(color As Drawing.Color, index As Integer, number As Integer, Optional side As FeederSide = FeederSide.One)


    End Sub

    ''' <summary>
    ''' The base undocuments this feeder first, then each lower level of the group is undocumented
    ''' in turn. Detaching the parent therefore detaches all of its levels in one call.
    ''' </summary>
    Public Overrides Sub Undocument()
        MyBase.Undocument()

        If ref?.Group IsNot Nothing Then
            ' LowerLevels is read on Group without the LeveledOM cast. The For Each converts each
            ' element to LowerLeveledFeeder, so an element of any other type fails at run time.
            Dim _lowers = ref.Group.LowerLevels
            For Each l As LowerLeveledFeeder In _lowers

                ' Each level uses its own Undocument override. No index mapping is needed here
                ' because the whole level is affected.
                l.Undocument()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Recolors this feeder, then passes the same color and only_symbol flag to every level, so one
    ''' call recolors the whole group consistently.
    ''' </summary>
    Public Overrides Sub _set_color(c As Drawing.Color, Optional only_symbol As Boolean = False)
        MyBase._set_color(c, only_symbol)
        If ref?.Group IsNot Nothing Then
            Dim _lowers = ref.Group.LowerLevels
            For Each l As LowerLeveledFeeder In _lowers

                ' Levels receive no way index, so every shape in each level takes the color, not
                ' just particular ways.
                l._set_color(c, only_symbol)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds holders from this feeder and then from each level into the caller's set. Because the
    ''' set is a HashSet, a holder reached from more than one feeder is kept only once.
    ''' </summary>
    Public Overrides Sub _add_user_figure_holders(_holders As HashSet(Of CustomFigure))
        MyBase._add_user_figure_holders(_holders)
        If ref?.Group IsNot Nothing Then
            For Each l As LowerLeveledFeeder In ref.Group.LowerLevels
                ' Nothing entries in LowerLevels are skipped here, unlike in Undocument and
                ' _set_color.
                If l IsNot Nothing Then l._add_user_figure_holders(_holders)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Colors number consecutive ways starting at global index. The owning level and the starting
    ''' local index are resolved once from index, then lindex steps through that same level; the
    ''' loop variable i only counts iterations. Example: index 10, number 3, and a reported local
    ''' start of 4 recolor local ways 4, 5 and 6 of that one level.
    ''' </summary>
    Public Overrides Sub _set_way_color(color As Drawing.Color, index As Integer, number As Integer, Optional side As FeederSide = FeederSide.One)

        If ref?.Group IsNot Nothing Then
            ' _check_undo is called only when a group exists, before the level is resolved, so it
            ' precedes both the level recoloring and the delegation to the base.
            _check_undo()
            Dim lindex As Integer
            Dim _l As LowerLeveledFeeder
            _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, lindex)
            If _l IsNot Nothing Then
                ' With number 0 the range runs from index to index - 1, which is empty, so nothing
                ' is recolored.
                For i As Integer = index To index + number - 1

                    ' Internal devices, external devices and conductor extensions of the current
                    ' local way are each recolored with only_symbol False, so whole shapes take
                    ' the color. The side argument is not used on this path.
                    For Each l As BaseShape In _l._devices(lindex)
                        l._set_color(color, False)
                    Next
                    For Each l As BaseShape In _l._external_devices(lindex)
                        l._set_color(color, False)
                    Next

                    For Each l As BaseShape In _l._conductor_extensions(lindex)
                        l._set_color(color, False)
                    Next
                    ' Moves to the next way of the same level; the next global index is never
                    ' looked up again.
                    lindex += 1
                Next
            Else
                ' The first way is not in a level, so the base handles the whole range with the
                ' original index, number and side.
                MyBase._set_way_color(color, index, number, side)
            End If
        Else
            ' Unlike most members here, this one still colors ways through the base when there is
            ' no group.
            MyBase._set_way_color(color, index, number, side)
        End If
    End Sub

    ''' <summary>
    ''' Default indexed property, so feeder(u) or feeder(u, side) returns a way's DeviceManager. The
    ''' getter sends u to the owning level with its local index, or to the base with u.
    ''' </summary>
    Default Public Overrides Property Extension(u As UInteger, Optional side As FeederSide = FeederSide.One) As DeviceManager
        Get
            Dim lindex As Integer

            If ref?.Group IsNot Nothing Then
                Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)
                If _l IsNot Nothing Then Return _l.Extension(lindex, side)
                Return MyBase.Extension(u, side)
            End If
            ' No group: the getter returns Nothing and does not consult the base.
            Return Nothing
        End Get
        Set(value As DeviceManager)
            ' The setter follows the same routing as the getter. Without a group the assigned
            ' value is dropped.
            Dim _u As Integer
            If ref?.Group IsNot Nothing Then
                Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, _u)
                If _l IsNot Nothing Then
                    _l.Extension(_u, side) = value
                Else
                    MyBase.Extension(u, side) = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Routes like Extension. For a way this feeder owns, however, the getter reads
    ''' _extension_cables(u) directly instead of calling the base property, so side has no effect on
    ''' that path.
    ''' </summary>
    Public Overrides Property ExtensionCable(u As UInteger, Optional side As FeederSide = FeederSide.One) As PolyLine
        Get
            Dim _u As Integer
            If ref?.Group IsNot Nothing Then
                Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, _u)
                If _l IsNot Nothing Then Return _l.ExtensionCable(_u, side)
                Return _extension_cables(u)
            End If
            ' No group: Nothing.
            Return Nothing
        End Get
        Set(value As PolyLine)
            ' The setter routes to the level's ExtensionCable or to the base setter, passing side
            ' on both. Without a group nothing is stored.
            Dim _u As Integer
            If ref?.Group IsNot Nothing Then
                Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, _u)
                If _l IsNot Nothing Then _l.ExtensionCable(_u, side) = value Else MyBase.ExtensionCable(u, side) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Attaches the given DeviceManager to way u, in the level that owns u or in this feeder.
    ''' _feeder is forwarded unchanged; only the index is translated.
    ''' </summary>
    Public Overrides Sub _extend(_feeder As DeviceManager, u As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)
            If _l IsNot Nothing Then _l._extend(_feeder, lindex, side) Else MyBase._extend(_feeder, u, side)
        End If
    End Sub

    ''' <summary>
    ''' Places the extension of way u. The overload below does the same but passes a caller-supplied
    ''' shape.
    ''' </summary>
    Public Overrides Sub _place_extension(u As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)
            If _l IsNot Nothing Then _l._place_extension(lindex, side) Else MyBase._place_extension(u, side)
        End If
    End Sub

    ''' <summary>
    ''' _feeder is passed through as is. A way outside every level is placed by the base using the
    ''' global u.
    ''' </summary>
    Public Overrides Sub _place_extension(_feeder As BaseShape, u As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then

            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)
            If _l IsNot Nothing Then _l._place_extension(_feeder, lindex, side) Else MyBase._place_extension(_feeder, u, side)

        End If
    End Sub

    ''' <summary>
    ''' Removes the extension cable of way u from whichever owner the group reports. Without a group
    ''' the call has no effect.
    ''' </summary>
    Public Overrides Sub _remove_extension_cable(u As UInteger, Optional side As FeederSide = FeederSide.One)

        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)

            If _l IsNot Nothing Then _l._remove_extension_cable(lindex, side) Else MyBase._remove_extension_cable(u, side)
        End If

    End Sub

    ''' <summary>
    ''' idx is a UShort: it is widened for the group lookup, and the Integer local index is narrowed
    ''' back to UShort when handed to the level, so the local index must fit that range.
    ''' </summary>
    Public Overrides Sub _collapse(idx As UShort, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(idx, Nothing, lindex)

            ' The level collapses its own local way; ways this feeder owns are collapsed by the
            ' base.
            If _l IsNot Nothing Then _l._collapse(lindex, side) Else MyBase._collapse(idx, side)

        End If

    End Sub

    ''' <summary>
    ''' Counterpart of _collapse with the same routing, so a way is expanded on the same owner that
    ''' collapsed it, provided the group's level layout has not changed in between.
    ''' </summary>
    Public Overrides Sub _expand(idx As UShort, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(idx, Nothing, lindex)

            If _l IsNot Nothing Then _l._expand(lindex, side) Else MyBase._expand(idx, side)
        End If
    End Sub
    ''' <summary>
    ''' Has no As clause, so it returns Object. Only the way index _index is translated; _lindex,
    ''' the position inside the way, is forwarded unchanged. Without a group the result is Nothing,
    ''' the default for Object.
    ''' </summary>
    Public Overrides Function _device_label_location(_index As Integer, _lindex As Integer, Optional _side As FeederSide = FeederSide.One)
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder
            Dim _llindex As Integer

            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                Return _level._device_label_location(_llindex, _lindex, _side)
            End If


            ' Reached only when a group exists but no level owns _index.
            Return MyBase._device_label_location(_index, _lindex, _side)
        End If
    End Function

    ''' <summary>
    ''' Same routing as _device_label_location, for labels of external devices. Without a group it
    ''' returns Nothing.
    ''' </summary>
    Public Overrides Function _external_device_label_location(_index As Integer, _lindex As Integer, Optional _side As FeederSide = FeederSide.One)
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder
            Dim _llindex As Integer

            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then

                Return _level._external_device_label_location(_llindex, _lindex, _side)
            End If
            Return MyBase._external_device_label_location(_index, _lindex, _side)
        End If
    End Function

    ''' <summary>
    ''' Moves a device label toward _cursor_pos. The cursor point and _lindex pass through
    ''' unchanged, and only the way index is mapped into the owner's numbering.
    ''' </summary>
    Public Overrides Sub _move_device_label_at(_index As Integer, _lindex As Integer, _cursor_pos As gPoint, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer

        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._move_device_label_at(_llindex, _lindex, _cursor_pos, _side)
            Else
                MyBase._move_device_label_at(_index, _lindex, _cursor_pos, _side)
            End If
        End If
    End Sub

    ''' <summary>
    ''' External-device version of _move_device_label_at, with identical routing and the same no-op
    ''' when there is no group.
    ''' </summary>
    Public Overrides Sub _move_external_device_label_at(_index As Integer, _lindex As Integer, _cursor_pos As gPoint, Optional _side As FeederSide = FeederSide.One)

        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer

        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._move_external_device_label_at(_llindex, _lindex, _cursor_pos, _side)
            Else
                MyBase._move_external_device_label_at(_index, _lindex, _cursor_pos, _side)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the height of the spare/SPD label for a way. Unlike most functions here, it returns
    ''' an explicit 0 when there is no group.
    ''' </summary>
    Public Overrides Function _get_spare_spd_label_height(_index As UInteger, spd As Boolean, Optional _side As FeederSide = FeederSide.One) As Double
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder
            Dim _llindex As Integer

            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                ' _llindex (Integer) is narrowed into the level's UInteger parameter, while spd
                ' and _side are forwarded as received.
                Return _level._get_spare_spd_label_height(_llindex, spd, _side)
            End If

            Return MyBase._get_spare_spd_label_height(_index, spd, _side)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' _label and height are forwarded unchanged; the default height of -1 reaches whichever
    ''' implementation owns the way as is.
    ''' </summary>
    Public Overrides Sub _update_spare_label(_label As String, _index As UInteger, Optional _side As FeederSide = FeederSide.One, Optional height As Double = -1)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._update_spare_label(_label, _llindex, _side, height)
            Else
                MyBase._update_spare_label(_label, _index, _side, height)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same routing and pass-through of _label and height as _update_spare_label, for the SPD cable
    ''' label.
    ''' </summary>
    Public Overrides Sub _update_spd_cable_label(_label As String, _index As UInteger, Optional _side As FeederSide = FeederSide.One, Optional height As Double = -1)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer

        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._update_spd_cable_label(_label, _llindex, _side, height)
            Else
                MyBase._update_spd_cable_label(_label, _index, _side, height)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Makes a way's external devices visible on its owner. Without a group it has no effect.
    ''' </summary>
    Public Overrides Sub _make_external_devices_visible_internal(_index As Integer, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then

            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._make_external_devices_visible_internal(_llindex, _side)
            Else
                MyBase._make_external_devices_visible_internal(_index, _side)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pairs with _prepare_way_for_presentation. Both route through the same lookup, so a prepared
    ''' way is restored on the same owner as long as the group's levels stay unchanged between the
    ''' calls.
    ''' </summary>
    Public Overrides Sub _restore_way_for_presentation(_index As Integer, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then

            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then _level._restore_way_for_presentation(_llindex, _side) Else MyBase._restore_way_for_presentation(_index, _side)

        End If
    End Sub

    ''' <summary>
    ''' Prepares a way for presentation on the level that owns it, or on this feeder through the
    ''' base.
    ''' </summary>
    Public Overrides Sub _prepare_way_for_presentation(_index As Integer, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then

            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then _level._prepare_way_for_presentation(_llindex, _side) Else MyBase._prepare_way_for_presentation(_index, _side)

        End If
    End Sub

    ''' <summary>
    ''' On the level path the boundary index is local, so "before" is measured in the level's own
    ''' way numbering, not across the whole group.
    ''' </summary>
    Public Overrides Sub _clear_ways_before(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer

        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._clear_ways_before(_llindex, _side)
            Else
                MyBase._clear_ways_before(_index, _side)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of _clear_ways_before: the level receives the local boundary, and a way owned by this
    ''' feeder is handled by the base with the global index.
    ''' </summary>
    Public Overrides Sub _clear_ways_after(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)

            If _level IsNot Nothing Then
                _level._clear_ways_after(_llindex, _side)
            Else
                MyBase._clear_ways_after(_index, _side)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears a single way on its owner. Without a group nothing is cleared.
    ''' </summary>
    Public Overrides Sub _clear_way(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                _level._clear_way(_llindex, _side)
            Else
                MyBase._clear_way(_index, _side)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores a single way on the owner chosen by the same lookup _clear_way uses.
    ''' </summary>
    Public Overrides Sub _restore_way(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                _level._restore_way(_llindex, _side)
            Else
                MyBase._restore_way(_index, _side)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Withdraws the forced appearance of a way's external devices on the level or through the
    ''' base, keyed by the translated index.
    ''' </summary>
    Public Overrides Sub _unforce_appearance_of_external_devices(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                _level._unforce_appearance_of_external_devices(_llindex, _side)
            Else
                MyBase._unforce_appearance_of_external_devices(_index, _side)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Forces a way's external devices to appear. It is routed exactly like
    ''' _unforce_appearance_of_external_devices, so the two calls act on the same owner.
    ''' </summary>
    Public Overrides Sub _force_appearance_of_external_devices(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _llindex As Integer
        If ref?.Group IsNot Nothing Then
            _level = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                _level._force_appearance_of_external_devices(_llindex, _side)

            Else
                MyBase._force_appearance_of_external_devices(_index, _side)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns Object because there is no As clause. The answer comes from the owning level or the
    ''' base, and it is Nothing when there is no group.
    ''' </summary>
    Public Overrides Function _way_visible(_index As UInteger, Optional _side As FeederSide = FeederSide.One)
        If ref?.Group IsNot Nothing Then
            Dim _llindex As Integer
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                Return _level._way_visible(_llindex, _side)
            Else
                Return MyBase._way_visible(_index, _side)
            End If
        End If
    End Function
    ''' <summary>
    ''' Reports whether a way exists, asking the owning level or the base.
    ''' </summary>
    Public Overrides Function HasWay(_index As UInteger, Optional _side As FeederSide = FeederSide.One) As Boolean
        If ref?.Group IsNot Nothing Then
            Dim _llindex As Integer
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                Return _level.HasWay(_llindex, _side)
            Else
                Return MyBase.HasWay(_index, _side)
            End If
        End If
        ' Fallback when there is no group: it compares the index with the count of
        ' _external_devices. With 4 entries, ways 0 to 3 report True and way 4 reports False; side
        ' is ignored here.
        Return _external_devices._count > _index
    End Function

    ''' <summary>
    ''' Returns the way's point from the owning level or the base. With no group the function falls
    ''' through to the default value of gPoint.
    ''' </summary>
    Public Overrides Function Way(u As UShort, Optional side As FeederSide = FeederSide.One) As gPoint

        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)

            If _l IsNot Nothing Then Return _l.Way(lindex, side) Else Return MyBase.Way(u, side)
        End If
    End Function
    ''' <summary>
    ''' Returns the way's shape from its owner, and Nothing when there is no group.
    ''' </summary>
    Public Overrides Function WayShapes(_index As UInteger, Optional _side As FeederSide = FeederSide.One) As BaseShape
        If ref?.Group IsNot Nothing Then
            Dim _llindex As Integer
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, _llindex)
            If _level IsNot Nothing Then
                Return _level.WayShapes(_llindex, _side)
            Else
                Return MyBase.WayShapes(_index, _side)
            End If
        End If
    End Function

    ''' <summary>
    ''' u is a signed Integer here. It is passed to the lookup as is, and the level receives the
    ''' local index.
    ''' </summary>
    Public Overrides Sub _reposition_external_devices(u As Integer, Optional side As FeederSide = FeederSide.One)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)

            If _l IsNot Nothing Then _l._reposition_external_devices(lindex, side) Else MyBase._reposition_external_devices(u, side)
        End If

    End Sub


    ''' <summary>
    ''' Connection point of way u on its owner. Without a group the result is the default gPoint
    ''' value.
    ''' </summary>
    Public Overrides Function Connection(u As UShort, Optional side As FeederSide = FeederSide.One) As gPoint

        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)

            If _l IsNot Nothing Then Return _l.Connection(lindex, side) Else Return MyBase.Connection(u, side)
        End If
    End Function
    ''' <summary>
    ''' Same routing as Connection for the internal connection point.
    ''' </summary>
    Public Overrides Function ConnectionInternal(u As UShort, Optional side As FeederSide = FeederSide.One) As gPoint

        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(u, Nothing, lindex)

            If _l IsNot Nothing Then Return _l.ConnectionInternal(lindex, side) Else Return MyBase.ConnectionInternal(u, side)
        End If
    End Function
    ''' <summary>
    ''' Returns an array of device lists for _num ways starting at _index. On the level path _num is
    ''' passed unchanged, so the span is counted from the local start within that one level.
    ''' </summary>
    Public Overrides Function _retrieve_devices(_index As UInteger, _num As UInteger, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)()

        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, lindex)

            If _l IsNot Nothing Then Return _l._retrieve_devices(lindex, _num, side) Else Return MyBase._retrieve_devices(_index, _num, side)

        End If
    End Function

    ''' <summary>
    ''' Returns the external devices of one way from its owner. Without a group it returns Nothing.
    ''' </summary>
    Public Overrides Function _retrieve_external_devices(_index As UInteger, Optional side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)
        Dim lindex As Integer

        If ref?.Group IsNot Nothing Then
            Dim _l = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_index, Nothing, lindex)

            If _l IsNot Nothing Then Return _l._retrieve_external_devices(lindex, side) Else Return MyBase._retrieve_external_devices(_index, side)
        End If
    End Function

    ''' <summary>
    ''' _l is ByRef and forwarded ByRef, so any arrangement the level or base assigns to it reaches
    ''' the caller. device, lindex and _external pass through; only index is translated.
    ''' </summary>
    Public Overrides Sub _installation_at(ByRef _l As LinearArrangement, device As Device, index As UShort, lindex As UShort, _external As Boolean, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._installation_at(_l, device, _local_index, lindex, _external, side) Else MyBase._installation_at(_l, device, index, lindex, _external, side)
        End If

    End Sub

    ''' <summary>
    ''' Same as _installation_at without a position inside the way. _l remains ByRef on both paths.
    ''' </summary>
    Public Overrides Sub _installation(ByRef _l As LinearArrangement, device As Device, index As UShort, _external As Boolean, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._installation(_l, device, _local_index, _external, side) Else MyBase._installation(_l, device, index, _external, side)
        End If


    End Sub

    ''' <summary>
    ''' Internal variant taking the caller's LinearArrangement, which is forwarded by value to the
    ''' level or base.
    ''' </summary>
    Public Overrides Sub install_device_internal(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_device_internal(_l, device, _local_index, side) Else MyBase.install_device_internal(_l, device, index, side)
        End If
    End Sub

    ''' <summary>
    ''' Public entry for installing a device on a way. The target level is chosen by the group, and
    ''' the device keeps its identity on either path.
    ''' </summary>
    Public Overrides Sub install_device(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_device(device, _local_index, side) Else MyBase.install_device(device, index, side)
        End If
    End Sub


    ''' <summary>
    ''' Positioned internal install: lindex is the slot inside the way and is not translated, unlike
    ''' index.
    ''' </summary>
    Public Overrides Sub install_device_at_internal(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_device_at_internal(_l, device, _local_index, lindex, side) Else MyBase.install_device_at_internal(_l, device, index, lindex, side)
        End If
    End Sub


    ''' <summary>
    ''' Public positioned install with the same split: index is mapped, and lindex is forwarded as
    ''' is.
    ''' </summary>
    Public Overrides Sub install_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_device_at(device, _local_index, lindex, side) Else MyBase.install_device_at(device, index, lindex, side)
        End If
    End Sub


    ''' <summary>
    ''' Internal positioned install of an external device. The arrangement, device and lindex go
    ''' through untouched.
    ''' </summary>
    Public Overrides Sub install_external_device_at_internal(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_at_internal(_l, device, _local_index, lindex, side) Else MyBase.install_external_device_at_internal(_l, device, index, lindex, side)
        End If
    End Sub

    ''' <summary>
    ''' Internal install of an external device without a slot position; only the way index is
    ''' routed.
    ''' </summary>
    Public Overrides Sub install_external_device_internal(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_internal(_l, device, _local_index, side) Else MyBase.install_external_device_internal(_l, device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' Public install of an external device on the way's owner. Without a group the device is not
    ''' installed anywhere.
    ''' </summary>
    Public Overrides Sub install_external_device(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device(device, _local_index, side) Else MyBase.install_external_device(device, index, side)
        End If
    End Sub


    ''' <summary>
    ''' Public positioned install of an external device, keeping the caller's lindex.
    ''' </summary>
    Public Overrides Sub install_external_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_at(device, _local_index, lindex, side) Else MyBase.install_external_device_at(device, index, lindex, side)
        End If
    End Sub


    ''' <summary>
    ''' The no-padding internal install follows the same routing as
    ''' install_external_device_internal.
    ''' </summary>
    Public Overrides Sub install_external_device_no_padding_internal(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_no_padding_internal(_l, device, _local_index, side) Else MyBase.install_external_device_no_padding_internal(_l, device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' Public no-padding install; the group decides whether a level or this feeder receives it.
    ''' </summary>
    Public Overrides Sub install_external_device_no_padding(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_no_padding(device, _local_index, side) Else MyBase.install_external_device_no_padding(device, index, side)
        End If
    End Sub

    ''' <summary>
    ''' Positioned, internal, no-padding install: _l, device and lindex pass through.
    ''' </summary>
    Public Overrides Sub install_external_device_at_no_padding_internal(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_at_no_padding_internal(_l, device, _local_index, lindex, side) Else MyBase.install_external_device_at_no_padding_internal(_l, device, index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' Public positioned no-padding install of an external device, routed by way index.
    ''' </summary>
    Public Overrides Sub install_external_device_at_no_padding(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_external_device_at_no_padding(device, _local_index, lindex, side) Else MyBase.install_external_device_at_no_padding(device, index, lindex, side)
        End If
    End Sub


    ''' <summary>
    ''' Removes the device at slot lindex of the way from the given arrangement on its owner. Only
    ''' index is translated.
    ''' </summary>
    Public Overrides Sub remove_device_at_internal(_l As LinearArrangement, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.remove_device_at_internal(_l, _local_index, lindex, side) Else MyBase.remove_device_at_internal(_l, index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' Public removal of the device at slot lindex. Without a group nothing is removed.
    ''' </summary>
    Public Overrides Sub remove_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.remove_device_at(_local_index, lindex, side) Else MyBase.remove_device_at(index, lindex, side)
        End If
    End Sub

    ''' <summary>
    ''' Public removal of an external device at slot lindex, routed like remove_device_at.
    ''' </summary>
    Public Overrides Sub remove_external_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.remove_external_device_at(_local_index, lindex, side) Else MyBase.remove_external_device_at(index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' _module is the way index that gets translated; _lindex, the label's slot within the way, is
    ''' forwarded unchanged.
    ''' </summary>
    Public Overrides Sub _change_device_label_orientation_at(_module As UInt32, _lindex As UInt32, Optional _side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_module, Nothing, _local_index)
            If _level IsNot Nothing Then _level._change_device_label_orientation_at(_local_index, _lindex, _side) Else MyBase._change_device_label_orientation_at(_module, _lindex, _side)
        End If
    End Sub
    ''' <summary>
    ''' External-device counterpart of _change_device_label_orientation_at with identical routing.
    ''' </summary>
    Public Overrides Sub _change_external_device_label_orientation_at(_module As UInt32, _lindex As UInt32, Optional _side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_module, Nothing, _local_index)
            If _level IsNot Nothing Then _level._change_external_device_label_orientation_at(_local_index, _lindex, _side) Else MyBase._change_external_device_label_orientation_at(_module, _lindex, _side)
        End If
    End Sub

    ''' <summary>
    ''' Here _l is the way index and _u the slot. The result is Nothing when there is no group.
    ''' </summary>
    Public Overrides Function _get_device_label_at(_l As UInt32, _u As UInt32, Optional _side As FeederSide = FeederSide.One) As LabelProperties
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_l, Nothing, _local_index)
            If _level IsNot Nothing Then Return _level._get_device_label_at(_local_index, _u, _side) Else Return MyBase._get_device_label_at(_l, _u, _side)
        End If
    End Function
    ''' <summary>
    ''' Reads an external device's label properties from the way's owner. Without a group it returns
    ''' Nothing.
    ''' </summary>
    Public Overrides Function _get_external_device_label_at(_l As UInt32, _u As UInt32, Optional _side As FeederSide = FeederSide.One) As LabelProperties
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(_l, Nothing, _local_index)
            If _level IsNot Nothing Then Return _level._get_external_device_label_at(_local_index, _u, _side) Else Return MyBase._get_external_device_label_at(_l, _u, _side)
        End If
    End Function
    ''' <summary>
    ''' Returns Object because there is no As clause, taken from the owning level or the base.
    ''' Without a group it returns Nothing.
    ''' </summary>
    Public Overrides Function _position_cpd(index As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then Return _level._position_cpd(_local_index, side) Else Return MyBase._position_cpd(index, side)
        End If
    End Function

    ''' <summary>
    ''' Same routing as _position_cpd for the RCD position.
    ''' </summary>
    Public Overrides Function _position_rcd(index As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then Return _level._position_rcd(_local_index, side) Else Return MyBase._position_rcd(index, side)
        End If
    End Function

    ''' <summary>
    ''' Installs a CPD device on the way's owner, with side forwarded on both paths.
    ''' </summary>
    Public Overrides Sub install_cpd(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_cpd(device, _local_index, side) Else MyBase.install_cpd(device, index, side)
        End If
    End Sub

    ''' <summary>
    ''' RCD counterpart of install_cpd, routed the same way.
    ''' </summary>
    Public Overrides Sub install_rcd(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_rcd(device, _local_index, side) Else MyBase.install_rcd(device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' lindex is a ByRef Object passed ByRef on both paths, so the caller reads the found position
    ''' back from it. On the level path _label_properties is not forwarded, so the caller's value
    ''' stays as passed; only the base path can fill it.
    ''' </summary>
    Public Overrides Sub _existing_cpd_position(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._existing_cpd_position(_local_index, lindex, side) Else MyBase._existing_cpd_position(index, lindex, side, _label_properties)
        End If
    End Sub
    ''' <summary>
    ''' RCD version with the same behavior: lindex flows back on both paths, and _label_properties
    ''' only on the base path.
    ''' </summary>
    Public Overrides Sub _existing_rcd_position(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._existing_rcd_position(_local_index, lindex, side) Else MyBase._existing_rcd_position(index, lindex, side, _label_properties)
        End If
    End Sub
    ''' <summary>
    ''' Same ByRef contract as _existing_cpd_position. _label_properties is passed on both the level
    ''' path and the base path.
    ''' </summary>
    Public Overrides Sub _remove_cpd(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_cpd(_local_index, lindex, side, _label_properties) Else MyBase._remove_cpd(index, lindex, side, _label_properties)
        End If
    End Sub
    ''' <summary>
    ''' Forwards both ByRef outputs, lindex and _label_properties, on either path, as _remove_cpd
    ''' does.
    ''' </summary>
    Public Overrides Sub _remove_rcd(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_rcd(_local_index, lindex, side, _label_properties) Else MyBase._remove_rcd(index, lindex, side, _label_properties)
        End If
    End Sub
    ''' <summary>
    ''' Same ByRef forwarding as _remove_rcd. index is translated, while lindex and
    ''' _label_properties are shared with the caller.
    ''' </summary>
    Public Overrides Sub _remove_gemcreader(index As UShort, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_gemcreader(_local_index, lindex, side, _label_properties) Else MyBase._remove_gemcreader(index, lindex, side, _label_properties)
        End If
    End Sub
    ''' <summary>
    ''' Has no side parameter, so the level receives only the arrangement, device and local index.
    ''' </summary>
    Public Overrides Sub _install_device_internal(_l As LinearArrangement, device As Device, index As UShort)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_internal(_l, device, _local_index) Else MyBase._install_device_internal(_l, device, index)
        End If
    End Sub
    ''' <summary>
    ''' _q variant of _install_device_internal, with the same three-argument routing and no side.
    ''' </summary>
    Public Overrides Sub _install_device_internal_q(_l As LinearArrangement, device As Device, index As UShort)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_internal_q(_l, device, _local_index) Else MyBase._install_device_internal_q(_l, device, index)
        End If
    End Sub
    ''' <summary>
    ''' Positioned internal install without side. lindex is forwarded unchanged and only index is
    ''' mapped.
    ''' </summary>
    Public Overrides Sub _install_device_at_internal(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_at_internal(_l, device, _local_index, lindex) Else MyBase._install_device_at_internal(_l, device, index, lindex)
        End If
    End Sub

    ''' <summary>
    ''' Arrangement-based install that carries side. _l goes to whichever owner the group reports.
    ''' </summary>
    Public Overrides Sub _install_device(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device(_l, device, _local_index, side) Else MyBase._install_device(_l, device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' _q install without an arrangement; device and side pass straight through.
    ''' </summary>
    Public Overrides Sub _install_device_q(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_q(device, _local_index, side) Else MyBase._install_device_q(device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' External-device _q install, routed by the translated way index.
    ''' </summary>
    Public Overrides Sub _install_external_device_q(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_external_device_q(device, _local_index, side) Else MyBase._install_external_device_q(device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' Overload of _install_device_q that also passes the caller's arrangement.
    ''' </summary>
    Public Overrides Sub _install_device_q(_l As LinearArrangement, device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_q(_l, device, _local_index, side) Else MyBase._install_device_q(_l, device, index, side)
        End If
    End Sub
    ''' <summary>
    ''' Positioned arrangement-based install. lindex is the slot, and index is the way that gets
    ''' mapped.
    ''' </summary>
    Public Overrides Sub _install_device_at(_l As LinearArrangement, device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_at(_l, device, _local_index, lindex, side) Else MyBase._install_device_at(_l, device, index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' Removes slot lindex of a way from the given arrangement on the owner. Without a group it has
    ''' no effect.
    ''' </summary>
    Public Overrides Sub _remove_device_at(_l As LinearArrangement, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_device_at(_l, _local_index, lindex, side) Else MyBase._remove_device_at(_l, index, lindex, side)
        End If
    End Sub

    ''' <summary>
    ''' index is a UInteger here. The Integer local index is narrowed back to UInteger for the
    ''' level, so it must be non-negative.
    ''' </summary>
    Public Overrides Sub _install_conductor_extension(_extension As Device, index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_conductor_extension(_extension, _local_index, side) Else MyBase._install_conductor_extension(_extension, index, side)
        End If
    End Sub


    ''' <summary>
    ''' Overload without an arrangement; otherwise identical routing to the _install_device with _l
    ''' above.
    ''' </summary>
    Public Overrides Sub _install_device(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device(device, _local_index, side) Else MyBase._install_device(device, index, side)
        End If
    End Sub

    ''' <summary>
    ''' Positioned variant: the level gets the local way index and the caller's slot lindex.
    ''' </summary>
    Public Overrides Sub _install_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_device_at(device, _local_index, lindex, side) Else MyBase._install_device_at(device, index, lindex, side)
        End If
    End Sub

    ''' <summary>
    ''' Installs an external device on the way's owner through the underscore-prefixed path.
    ''' </summary>
    Public Overrides Sub _install_external_device(device As Device, index As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_external_device(device, _local_index, side) Else MyBase._install_external_device(device, index, side)
        End If
    End Sub

    ''' <summary>
    ''' Positioned external install; lindex is not translated.
    ''' </summary>
    Public Overrides Sub _install_external_device_at(device As Device, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_external_device_at(device, _local_index, lindex, side) Else MyBase._install_external_device_at(device, index, lindex, side)
        End If
    End Sub

    ''' <summary>
    ''' Removes the device at slot lindex of the way on its owner.
    ''' </summary>
    Public Overrides Sub _remove_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_device_at(_local_index, lindex, side) Else MyBase._remove_device_at(index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' External-device counterpart of _remove_device_at.
    ''' </summary>
    Public Overrides Sub _remove_external_device_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_external_device_at(_local_index, lindex, side) Else MyBase._remove_external_device_at(index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' Installs a spare on a way, passing the _label text unchanged to the owner.
    ''' </summary>
    Public Overrides Sub _install_spare(index As UInteger, _label As String, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._install_spare(_local_index, _label, side) Else MyBase._install_spare(index, _label, side)
        End If
    End Sub
    ''' <summary>
    ''' Without a group the function returns False, the Boolean default, because there is no Return
    ''' on that path.
    ''' </summary>
    Public Overrides Function _check_spare_exists(index As UInteger, Optional side As FeederSide = FeederSide.One) As Boolean
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then
                Return _level._check_spare_exists(_local_index, side)
            Else
                Return MyBase._check_spare_exists(index, side)
            End If
        End If
    End Function
    ''' <summary>
    ''' Removes the spare of a way on its owner. Without a group nothing happens.
    ''' </summary>
    Public Overrides Sub _remove_spare(index As UInteger, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_spare(_local_index, side) Else MyBase._remove_spare(index, side)
        End If
    End Sub
    ''' <summary>
    ''' Internal spare removal: _container is forwarded as is, and only the way index is translated.
    ''' </summary>
    Public Overrides Sub _remove_spare_internal(_container As LinearArrangement, index As UInteger, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_spare_internal(_container, _local_index, side) Else MyBase._remove_spare_internal(_container, index, side)
        End If
    End Sub

    ''' <summary>
    ''' Removes the bridge on a way from whichever owner holds it.
    ''' </summary>
    Public Overrides Sub _remove_bridge(index As UShort, Optional side As FeederSide = FeederSide.One)
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_bridge(_local_index, side) Else MyBase._remove_bridge(index, side)
        End If
    End Sub
    ''' <summary>
    ''' Removes all devices of a way while keeping it collapsed, on the level or this feeder.
    ''' </summary>
    Public Overrides Sub _remove_all_devices_keep_collapsed(index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_all_devices_keep_collapsed(_local_index, side) Else MyBase._remove_all_devices_keep_collapsed(index, side)
        End If
    End Sub

    ''' <summary>
    ''' The _remove_base flag and side reach the owner unchanged; only index is mapped.
    ''' </summary>
    Public Overrides Sub _remove_all_devices_internal(index As UShort, _remove_base As Boolean, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_all_devices_internal(_local_index, _remove_base, side) Else MyBase._remove_all_devices_internal(index, _remove_base, side)
        End If

    End Sub

    ''' <summary>
    ''' Removes every device of a way on its owner. Without a group it has no effect.
    ''' </summary>
    Public Overrides Sub _remove_all_devices(index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_all_devices(_local_index, side) Else MyBase._remove_all_devices(index, side)
        End If
    End Sub
    ''' <summary>
    ''' Removes only internal devices of the way, routed like _remove_all_devices.
    ''' </summary>
    Public Overrides Sub _remove_all_internal_devices(index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_all_internal_devices(_local_index, side) Else MyBase._remove_all_internal_devices(index, side)
        End If
    End Sub
    ''' <summary>
    ''' Installs a conductor extension shape on the way's owner.
    ''' </summary>
    Public Overrides Sub install_conductor_extension(device As BaseShape, index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_conductor_extension(device, _local_index, side) Else MyBase.install_conductor_extension(device, index, side)
        End If
    End Sub


    ''' <summary>
    ''' Positioned conductor extension install: lindex passes through and index is translated.
    ''' </summary>
    Public Overrides Sub install_conductor_extension_at(device As BaseShape, index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.install_conductor_extension_at(device, _local_index, lindex, side) Else MyBase.install_conductor_extension_at(device, index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' Removes the conductor extension at slot lindex from the way's owner.
    ''' </summary>
    Public Overrides Sub remove_conductor_extension_at(index As UShort, lindex As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level.remove_conductor_extension_at(_local_index, lindex, side) Else MyBase.remove_conductor_extension_at(index, lindex, side)
        End If
    End Sub
    ''' <summary>
    ''' Removes all conductor extensions of the way, on the level or through the base.
    ''' </summary>
    Public Overrides Sub _remove_conductor_extensions(index As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim _level As LowerLeveledFeeder = DirectCast(ref.Group, LeveledOM)._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._remove_conductor_extensions(_local_index, side) Else MyBase._remove_conductor_extensions(index, side)
        End If
    End Sub


    ''' <summary>
    ''' Pages the way into db. db, incomer and description pass through untouched, and only the way
    ''' index changes when a level owns it.
    ''' </summary>
    Public Overrides Sub _page(db As ElectricalOMCommon.element, index As UShort, incomer As Conductor, description As String, Optional side As FeederSide = FeederSide.One)

        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)


            If _level IsNot Nothing Then _level._page(db, _local_index, incomer, description, side) Else MyBase._page(db, index, incomer, description, side)

        End If
    End Sub

    ''' <summary>
    ''' Returns the restore result from the way's owner. Without a group it returns False, the
    ''' Boolean default.
    ''' </summary>
    Public Overrides Function _restore(index As UShort, Optional side As FeederSide = FeederSide.One) As Boolean

        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)


            If _level IsNot Nothing Then
                Return _level._restore(_local_index, side)
            Else
                Return MyBase._restore(index, side)
            End If
        End If
    End Function


    ''' <summary>
    ''' Same routing as _restore for the external devices of the way, and also returns False when
    ''' there is no group.
    ''' </summary>
    Public Overrides Function _restore_external_devices(index As UShort, Optional side As FeederSide = FeederSide.One) As Boolean

        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then
                Return _level._restore_external_devices(_local_index, side)
            Else
                Return MyBase._restore_external_devices(index, side)
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the owner's answer for whether expansion was needed. Without a group it returns
    ''' False.
    ''' </summary>
    Public Overrides Function _expand_if_necessary(_index As UInteger, Optional side As FeederSide = FeederSide.One) As Boolean
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_index, Nothing, _local_index)

            If _level IsNot Nothing Then
                Return _level._expand_if_necessary(_local_index, side)
            Else
                Return MyBase._expand_if_necessary(_index, side)
            End If
        End If
    End Function

    ''' <summary>
    ''' Collapse counterpart of _expand_if_necessary with the same routing.
    ''' </summary>
    Public Overrides Sub _collapse_if_necessary(_index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._collapse_if_necessary(_local_index, side) Else MyBase._collapse_if_necessary(_index, side)
        End If
    End Sub

    ''' <summary>
    ''' The source level comes from _from_index. _to_index is resolved only for its local index
    ''' (bar); the level returned for it is not used, so both local indexes are applied to the
    ''' source level. Example: from 7 reported as local 2 in level A, and to 9 reported as local 4,
    ''' gives A._move_devices(2, 4).
    ''' </summary>
    Public Overrides Sub _move_devices(_from_index As UInteger, _to_index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim l As LeveledOM
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        Dim bar As Integer

        If ref?.Group IsNot Nothing Then
            l = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_from_index, Nothing, _local_index)
            If _level IsNot Nothing Then
                l._determine_level_and_local_index(_to_index, Nothing, bar)
                _level._move_devices(_local_index, bar, side)
            Else
                ' When the source way is not in a level, the base receives both global indexes
                ' unchanged.
                MyBase._move_devices(_from_index, _to_index, side)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Has no side parameter. _r, _d, _ways, _devices, _external_devices and suppress are forwarded
    ''' untouched, and only index is translated.
    ''' </summary>
    Public Overrides Sub _reset_connections(_r As Relative, _d As Cumulative, index As UInteger, _ways As Collection, _devices As LayoutDependentArrangement, _external_devices As LayoutDependentArrangement, Optional suppress As Boolean = False)

        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._reset_connections(_r, _d, _local_index, _ways, _devices, _external_devices, suppress) Else MyBase._reset_connections(_r, _d, index, _ways, _devices, _external_devices, suppress)
        End If
    End Sub


    ''' <summary>
    ''' Shorter overload: resets a way's connections on its owner, using side.
    ''' </summary>
    Public Overrides Sub _reset_connections(index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._reset_connections(_local_index, side) Else MyBase._reset_connections(index, side)
        End If
    End Sub

    ''' <summary>
    ''' Same routing as _reset_connections, on the path that suppresses the event.
    ''' </summary>
    Public Overrides Sub _reset_connections_suppress_event(index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._reset_connections_suppress_event(_local_index, side) Else MyBase._reset_connections_suppress_event(index, side)
        End If
    End Sub

    ''' <summary>
    ''' Resets connections of the way's external devices on the owner the group reports.
    ''' </summary>
    Public Overrides Sub _reset_connections_external_devices(index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then

            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._reset_connections_external_devices(_local_index, side) Else MyBase._reset_connections_external_devices(index, side)

        End If
    End Sub
    ''' <summary>
    ''' Resets the way's conductor extensions on its owner. Without a group it has no effect.
    ''' </summary>
    Public Overrides Sub _reset_conductor_extensions(index As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(index, Nothing, _local_index)
            If _level IsNot Nothing Then _level._reset_conductor_extensions(_local_index, side) Else MyBase._reset_conductor_extensions(index, side)
        End If
    End Sub


    ''' <summary>
    ''' Connects the way's extension at point gp. gp and side are forwarded, and midx is mapped.
    ''' </summary>
    Public Overrides Sub _extension_connection(midx As UShort, gp As gPoint, Optional side As FeederSide = FeederSide.One)

        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(midx, Nothing, _local_index)

            If _level IsNot Nothing Then _level._extension_connection(_local_index, gp, side) Else MyBase._extension_connection(midx, gp, side)

        End If
    End Sub

    ''' <summary>
    ''' Connects the external device of way midx at gp on its owner.
    ''' </summary>
    Public Overrides Sub _external_device_connection(midx As UShort, gp As gPoint, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(midx, Nothing, _local_index)

            If _level IsNot Nothing Then _level._external_device_connection(_local_index, gp, side) Else MyBase._external_device_connection(midx, gp, side)
        End If
    End Sub


    ''' <summary>
    ''' Overload without a point; the owner determines the connection itself.
    ''' </summary>
    Public Overrides Sub _external_device_connection(midx As UShort, Optional side As FeederSide = FeederSide.One)

        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(midx, Nothing, _local_index)

            If _level IsNot Nothing Then _level._external_device_connection(_local_index, side) Else MyBase._external_device_connection(midx, side)

        End If
    End Sub

    ''' <summary>
    ''' Returns the way's device list from its owner, forwarding isSpare. Without a group it returns
    ''' Nothing.
    ''' </summary>
    Public Overrides Function getDevicesOfWay(inx As Integer, isSpare As Boolean) As List(Of Object)
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            Dim _level As LowerLeveledFeeder
            Dim _local_index As Integer
            _level = l._determine_level_and_local_index(inx, Nothing, _local_index)

            If _level IsNot Nothing Then Return _level.getDevicesOfWay(_local_index, isSpare) Else Return MyBase.getDevicesOfWay(inx, isSpare)
        End If
    End Function
    ''' <summary>
    ''' Returns the way's Placeholder from its owner. Without a group it returns Nothing.
    ''' </summary>
    Public Overrides Function getPlaceHolderOfWay(inx As Integer, isSpare As Boolean) As Placeholder
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            Dim _level As LowerLeveledFeeder
            Dim _local_index As Integer
            _level = l._determine_level_and_local_index(inx, Nothing, _local_index)

            If _level IsNot Nothing Then
                Return _level.getPlaceHolderOfWay(_local_index, isSpare)
            Else
                Return MyBase.getPlaceHolderOfWay(inx, isSpare)
            End If
        End If
    End Function
    ''' <summary>
    ''' side is required here, not optional. It is forwarded unchanged on both paths.
    ''' </summary>
    Public Overrides Sub _reposition_conductor_extensions(_index As UInt16, side As FeederSide)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._reposition_conductor_extensions(_local_index, side) Else MyBase._reposition_conductor_extensions(_index, side)

        End If
    End Sub
    ''' <summary>
    ''' Lays out dependent devices of a way on whichever owner the group reports.
    ''' </summary>
    Public Overrides Sub _layout_dependents_devices(idx As UInteger, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(idx, Nothing, _local_index)
            If _level IsNot Nothing Then _level._layout_dependents_devices(_local_index, side) Else MyBase._layout_dependents_devices(idx, side)
        End If
    End Sub

    ''' <summary>
    ''' Same routing for dependent conductor extensions; idx is a UInt16.
    ''' </summary>
    Public Overrides Sub _layout_dependents_conductor_extensions(idx As UInt16, Optional side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(idx, Nothing, _local_index)
            If _level IsNot Nothing Then _level._layout_dependents_conductor_extensions(_local_index, side) Else MyBase._layout_dependents_conductor_extensions(idx, side)
        End If
    End Sub


    ''' <summary>
    ''' A True _indexes_normalized means index is already local to this feeder, so the base answers
    ''' at once with no group lookup. A False value sends the index through the level lookup.
    ''' </summary>
    Public Overrides ReadOnly Property AltDevices(index As UInteger, _indexes_normalized As Boolean) As LayoutDependentArrangement
        Get
            Dim _level As LowerLeveledFeeder
            Dim _local_index As Integer
            If _indexes_normalized = True Then
                Return MyBase.AltDevices(index, _indexes_normalized)
            Else
                If ref?.Group IsNot Nothing Then
                    Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
                    _level = l._determine_level_and_local_index(index, Nothing, _local_index)
                    If _level IsNot Nothing Then
                        ' Passes True so the level treats _local_index as local and does not route it
                        ' again.
                        Return _level.AltDevices(_local_index, True)
                    Else
                        Return MyBase.AltDevices(index, _indexes_normalized)
                    End If

                End If

                ' No group with a non-normalized index yields Nothing.
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same two modes as AltDevices: normalized indexes go straight to the base, and others are
    ''' routed, with the level told that its index is already local.
    ''' </summary>
    Public Overrides ReadOnly Property AltExternalDevices(index As UInteger, _indexes_normalized As Boolean) As LayoutDependentArrangement
        Get
            Dim _level As LowerLeveledFeeder
            Dim _local_index As Integer
            If _indexes_normalized = True Then
                Return MyBase.AltExternalDevices(index, _indexes_normalized)
            Else
                If ref?.Group IsNot Nothing Then
                    Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
                    _level = l._determine_level_and_local_index(index, Nothing, _local_index)
                    If _level IsNot Nothing Then
                        ' True is passed here for the same reason as in AltDevices.
                        Return _level.AltExternalDevices(_local_index, True)
                    Else
                        Return MyBase.AltExternalDevices(index, _indexes_normalized)
                    End If

                End If

                ' No group with a non-normalized index yields Nothing.
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Conductor-extension counterpart of AltDevices, with the same normalized shortcut and
    ''' routing.
    ''' </summary>
    Public Overrides ReadOnly Property AltConductorExtensions(index As UInteger, _indexes_normalized As Boolean) As LayoutDependentArrangement
        Get
            Dim _level As LowerLeveledFeeder
            Dim _local_index As Integer
            If _indexes_normalized = True Then
                Return MyBase.AltConductorExtensions(index, _indexes_normalized)
            Else
                If ref?.Group IsNot Nothing Then
                    Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
                    _level = l._determine_level_and_local_index(index, Nothing, _local_index)
                    If _level IsNot Nothing Then
                        ' The level receives True so it does not route the local index again.
                        Return _level.AltConductorExtensions(_local_index, True)
                    Else
                        Return MyBase.AltConductorExtensions(index, _indexes_normalized)
                    End If

                End If

                ' No group with a non-normalized index yields Nothing.
                Return Nothing
            End If
        End Get
    End Property


    ''' <summary>
    ''' Sends a description change to the way's owner; _description passes through unchanged.
    ''' </summary>
    Public Overrides Sub _db_description_change(_description As String, _index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._db_description_change(_description, _local_index, _side) Else MyBase._db_description_change(_description, _index, _side)
        End If
    End Sub
    ''' <summary>
    ''' _description and _incomer_block are forwarded as is; only _index is translated.
    ''' </summary>
    Public Overrides Sub _db_cable_change(_description As String, _incomer_block As String, _index As UInteger, Optional _side As FeederSide = FeederSide.One)
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer

        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_index, Nothing, _local_index)

            If _level IsNot Nothing Then _level._db_cable_change(_description, _incomer_block, _local_index, _side) Else MyBase._db_cable_change(_description, _incomer_block, _index, _side)
        End If
    End Sub
    ''' <summary>
    ''' Converts a global way index to its owner's numbering: the local index when a level owns it,
    ''' and the same index when this feeder does. Example: a reported local 2 for global 7 gives 2,
    ''' and global 3 outside every level gives 3. Without a group it returns 0, the UInteger
    ''' default, not the input.
    ''' </summary>
    Public Overrides Function _normalize_index(_index As UInteger) As UInteger
        Dim _level As LowerLeveledFeeder
        Dim _local_index As Integer
        If ref?.Group IsNot Nothing Then
            Dim l As LeveledOM = DirectCast(ref.Group, LeveledOM)
            _level = l._determine_level_and_local_index(_index, Nothing, _local_index)

            If _level IsNot Nothing Then
                Return _local_index
            Else
                Return _index
            End If
        End If

    End Function
    ''' <summary>
    ''' Explodes this feeder through the base, then appends the exploded figures of every lower
    ''' level, so one call returns entities for the whole group.
    ''' </summary>
    Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities
        Dim _res = MyBase.Explode()
        If ref?.Group IsNot Nothing Then
            Dim l = ref.Group.LowerLevels
            ' Without a group only the base entities are returned.
            For Each _l As LowerLeveledFeeder In l
                ' The CType to MixedFeeder does not bypass overrides: Explode is still dispatched
                ' virtually, so each level's own implementation runs.
                For Each _de As MiviTro.Professional.vdPrimaries.vdFigure In CType(_l, MixedFeeder).Explode
                    ' Each level figure gets its own Clone of the level's _pen_vdcolor rather than
                    ' sharing that color object.
                    _de.PenColor = _l._pen_vdcolor.Clone()
                    _res.AddItem(_de)
                Next
            Next
        End If
        ' The collection from MyBase.Explode is returned with the level figures appended after the
        ' base figures.
        Return _res
    End Function
End Class

End Namespace
