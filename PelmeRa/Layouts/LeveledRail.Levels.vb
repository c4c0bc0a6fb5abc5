Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports System.Windows.Forms
Imports System.Runtime.Serialization
Imports PelmeRa.Groups
Namespace Layouts

    ''' <summary>
    ''' This class is used to provide rails such as DIN rails. It thus implements a structure which allows
    ''' low voltage feeders to be served by a more downstream rail. This more as a DIN rail in the space of
    ''' low voltage panelboards.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class LeveledRail(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits ExtendedSourceToGroup(Of Elements.LeveledFeeder, ContainerType)
        Implements LeveledOM

        '----------------------------------------------------------------------------
        '<summary>Lower levels of this rail</summary>
        '------------------------------------------------------------------------------
        Protected _lower_levels As List(Of VDFTypes.LowerLeveledFeeder)

        ''' <summary>
        ''' Not written by GetObjectData. Every constructor, including the deserialization one,
        ''' starts it at "bar" from the initializer.
        ''' </summary>
        <OptionalField()> _
        Protected _lower_level_source_kind As String = "bar"

        ''' <summary>
        ''' Resize snapshots. They are filled by _store_former_graphics, read by the device transfer
        ''' and dropped by _clear_former_graphics, all inside _resize_graphic.
        ''' </summary>
        <NonSerialized()> _
        Protected _former_uppermost_graphic As VDFTypes.MixedFeeder
        <NonSerialized()> _
        Protected _former_graphics_lower_levels As List(Of VDFTypes.LowerLeveledFeeder)
        <NonSerialized()> _
        Protected _former_modules_per_level As UInteger

        ''' <summary>
        ''' Not written by GetObjectData, so it is False after deserialization. This class never
        ''' sets it back to False once set.
        ''' </summary>
        <OptionalField()> _
        Protected _force_tether As Boolean = False

        ''' <summary>
        ''' True once the last recorded change to the level count has been handled by the tether
        ''' logic.
        ''' </summary>
        <OptionalField()> _
        Protected _former_number_of_levels_invalid As Boolean

#Region " Public Properties "

        Public Property padding_between_levels() As Double Implements LeveledOM._padding_between_levels, Primitives.LeveledOM.padding_between_levels
            Get
                ' The getter writes back a minimum of 2. A zero read from a stream without this
                ' entry therefore reads as 2, and the raised value is what is serialized next.
                If _padding_between_levels < 2 Then _padding_between_levels = 2
                Return _padding_between_levels
            End Get
            Set(ByVal value As Double)
                ' An unchanged value records no undo step and triggers no regrow.
                If value = _padding_between_levels Then Exit Property
                ' Undo is checked before the field changes, so anything it records sees the former
                ' padding.
                _check_undo()
                _padding_between_levels = value
                _Regrow()
            End Set
        End Property

#End Region

#Region " Special Constructors "


#End Region

#Region " Methods Group "

        Public Overrides Sub _add_figures_to_group(ByVal _group As vdGroup)
            MyBase._add_figures_to_group(_group)
            ' Entries that are Nothing are skipped, so a list with gaps can still be grouped.
            If (_lower_levels IsNot Nothing) Then
                For Each v As VDFTypes.LowerLeveledFeeder In _lower_levels
                    If v IsNot Nothing Then
                        _group.AddItem(v)
                    End If
                Next
            End If
        End Sub

#End Region

#Region " Serialization Routines "


        '----------------------------------------------------------------------------
        '<summary>Deserialization constructor.</summary>
        '<param name="info">Serialization information.</param>
        '<param name="context">Streaming context.</param>
        '<remarks>Finds lower level related stuff.</remarks>
        '------------------------------------------------------------------------------
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)

            ' Entries are read by enumeration, so names absent from an older stream are skipped
            ' instead of making GetValue throw. Skipped fields keep their type defaults, not the
            ' values from _LeveledRailDefaults, which this constructor does not call. For example,
            ' _former_number_of_levels becomes 0 rather than -1.
            Dim enumerator As SerializationInfoEnumerator = info.GetEnumerator()

            While enumerator.MoveNext()
                Dim entry As SerializationEntry = enumerator.Current
                If entry.Name = "_lower_levels" Then
                    _lower_levels = DirectCast(info.GetValue("_lower_levels", GetType(List(Of VDFTypes.LowerLeveledFeeder))), List(Of VDFTypes.LowerLeveledFeeder))
                ElseIf entry.Name = "_ways_per_level" Then
                    _ways_per_level = CType(info.GetValue("_ways_per_level", GetType(UInteger)), UInteger)
                ElseIf entry.Name = "_number_of_levels" Then
                    _number_of_levels = CType(info.GetValue("_number_of_levels", GetType(UInteger)), UInteger)
                ElseIf entry.Name = "_former_number_of_levels" Then
                    _former_number_of_levels = CType(info.GetValue("_former_number_of_levels", GetType(Integer)), Integer)
                ElseIf entry.Name = "_former_number_of_levels_invalid" Then
                    _former_number_of_levels_invalid = CType(info.GetValue("_former_number_of_levels_invalid", GetType(Boolean)), Boolean)
                ElseIf entry.Name = "_padding_between_levels" Then
                    _padding_between_levels = CType(info.GetValue("_padding_between_levels", GetType(Double)), Double)
                End If
            End While
        End Sub

#End Region

#Region " Sizing "


#End Region

#Region " Inherited from basic classes "

        '----------------------------------------------------------------------------
        '<summary>A leveled rail may be tethered if and only if it has zero levels</summary>
        '<returns>True if and only if _number_of_levels = 0</returns>
        '------------------------------------------------------------------------------
        Public Function _tethering_acceptable() As Boolean Implements LeveledOM._tethering_acceptable
            ' Tethering is allowed only for a single-level rail.
            Return _number_of_levels <= 0
        End Function

#End Region

#Region " Constructors "

        '----------------------------------------------------------------------------
        '<summary>Default constructor</summary>
        '<remarks>
        'Initiates the number of levels to be equal to 0.
        '</remarks>
        '------------------------------------------------------------------------------
        Protected Sub _LeveledRailDefaults()
            _lower_levels = New List(Of VDFTypes.LowerLeveledFeeder)
            _number_of_levels = 0
            ' -1 marks a count never recorded. _check_for_treatment_following_paste and the tether
            ' logic both depend on this.
            _former_number_of_levels = -1
            _former_number_of_levels_invalid = False
        End Sub
        '----------------------------------------------------------------------------
        '<summary>Constructor</summary>
        '<remarks>
        'Initiates the number of levels to be equal to 0. Automatically sets the source kind for
        'lower feeders to be equal to "bar"
        '</remarks>
        '------------------------------------------------------------------------------
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
            _LeveledRailDefaults()
            _resize_graphic_extended()
        End Sub

        '----------------------------------------------------------------------------
        '<summary>create a new LeveledRail as a copy of the given one </summary>
        '------------------------------------------------------------------------------
        Public Sub New(ByVal cp As LeveledRail(Of ContainerType))
            MyBase.New(cp)
            ' The defaults leave _former_number_of_levels at -1 in the copy.
            ' _check_for_treatment_following_paste relies on this.
            _LeveledRailDefaults()
            _ways_per_level = cp._ways_per_level
            _number_of_levels = cp._number_of_levels
            _padding_between_levels = cp._padding_between_levels
            ' Level order comes from enumerating the dictionary's Values. Entries that are Nothing
            ' are left out by _clone_levels, so the copy can hold fewer levels than cp.
            _clone_levels_from_other_rail(cp)
        End Sub

        Public Sub New(ByVal cp As LeveledRail(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            'essentially similar to the previous constructor but without _make_new_graphic
            If Not _initialization_method = Elements.InitializationMethod.ForUndo Then
                ' For undo initialization none of the level fields are set here, and _lower_levels
                ' stays as the base constructor left it.
                _LeveledRailDefaults()
                _ways_per_level = cp._ways_per_level
                _number_of_levels = cp._number_of_levels
                _padding_between_levels = cp._padding_between_levels
                _clone_levels_from_other_rail(cp)
            End If
        End Sub

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            ' Normal initialization still clones every lower level. Only the children handled by
            ' the base constructor are affected.
            Return New LeveledRail(Of ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

#End Region

#Region " Mirroring "

        '----------------------------------------------------------------------------
        '<summary>Mirrors this particular leveled rail about another</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Public Overrides Sub _mirror(ByVal _cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim cp As LeveledRail(Of ContainerType) = CType(_cp, LeveledRail(Of ContainerType))

            ' Unlike the copy constructor, this copies _former_number_of_levels and its flag. It
            ' leaves ref and handlers unset; _presentation_mode_mirror_post_op sets them.
            ' cp._lower_levels must not contain Nothing.
            _lower_levels = New List(Of VDFTypes.LowerLeveledFeeder)
            For Each _feeder As VDFTypes.LowerLeveledFeeder In cp._lower_levels
                _lower_levels.Add(DirectCast(_feeder.Clone, VDFTypes.LowerLeveledFeeder))
            Next

            _ways_per_level = cp._ways_per_level
            _number_of_levels = cp._number_of_levels
            _former_number_of_levels = cp._former_number_of_levels
            _former_number_of_levels_invalid = cp._former_number_of_levels_invalid
            _padding_between_levels = cp._padding_between_levels

        End Sub

#End Region

#Region " Graphics "


#End Region

#Region " Creation of new levels Maintenance routines "

        '----------------------------------------------------------------------------
        '<summary>Creates a new level of the given kind and with given number of modules </summary>
        '<param name="_new_level">New level to be created</param> 
        '<param name="_number_of_modules">Number of modules for new level</param> 
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _prepare_new_level(ByVal _new_level As VDFTypes.LowerLeveledFeeder, ByVal _number_of_modules As UInteger)

            ' Order matters. The level joins the list, gets ref and handlers, and enters the
            ' document, which applies document defaults. Only then is it resized and moved into
            ' the source's coordinate system.
            _check_undo()

            _lower_levels.Add(_new_level)

            _new_level.ref = Source
            _source._connect_graphics_handlers_internal(_new_level)
            _add_level_to_document(_new_level)
            _new_level._resize(_number_of_modules, VDFTypes.FeederSide.One)
            ' The source's ECS matrix is cloned so the new level does not share the matrix object.
            _new_level.Transformby(_source.Internal.ECSMatrix.Clone())

            _RAddItem(_new_level)
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Creates a new level of the given kind and with given number of ways </summary>
        '<param name="_number_ways">Number of ways for new level</param> 
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _create_new_level(ByVal _number_ways As UInteger)
            _check_undo()
            Dim _new_level As New VDFTypes.LowerLeveledFeeder
            ' The way count is converted to modules through _single_ph before the feeder is sized.
            Dim _number_of_modules As UInteger = Groups.Functions._number_of_ways_to_modules(_single_ph, _number_ways)
            _new_level.SetKind(_lower_level_source_kind)

            _prepare_new_level(_new_level, _number_of_modules)
        End Sub

#End Region

#Region " Level Maintenance routines "


        '----------------------------------------------------------------------------
        '<summary>Inserts a new level in the level serving chane.</summary>
        '<param name="_level">Level to be added</param> 
        '<param name="_level_index">Index of the level to be added.</param> 
        '------------------------------------------------------------------------------
        Protected Sub _insert_level_internal(ByVal _level As VDFTypes.LowerLeveledFeeder, _
                                             ByVal _level_index As UInteger)

            ' Replaces an existing slot, so _level_index must be below Count. The new level is not
            ' added to the document here.
            Dim _former_level As VDFTypes.LowerLeveledFeeder
            _former_level = _lower_levels(_level_index)
            _source._disconnect_graphics_handlers_internal(_former_level)
            _lower_levels(_level_index) = _level
            _source._connect_graphics_handlers_internal(_level)
            _level.ref = _source
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Removes a level in the level serving chain.</summary>
        '<param name="_level_index">Index of level to be deleted.</param> 
        '------------------------------------------------------------------------------
        Protected Sub _delete_level_internal(ByVal _level_index As UInteger)

            Dim _former_level As VDFTypes.LowerLeveledFeeder
            _former_level = _lower_levels(_level_index)
            ' Handlers are disconnected before removal, while the level is still reachable by
            ' index. The document is not touched.
            _source._disconnect_graphics_handlers_internal(_former_level)
            _lower_levels.RemoveAt(_level_index)
        End Sub

        Protected Sub _delete_level(ByVal _level_index As UInteger)

            _check_undo()

            Dim _out As New List(Of Object)
            ' The level is captured before removal, because after RemoveAt the index refers to the
            ' next level.
            Dim _deleted_level As VDFTypes.LowerLeveledFeeder = _lower_levels(_level_index)
            _delete_level_internal(_level_index)
            _LRemoveItem(_deleted_level, _out)
            _remove_level_to_document(_deleted_level)

        End Sub

#End Region

#Region " Input/Output "

        '----------------------------------------------------------------------------
        '<summary>Determines the level and within level index associated to a given global index</summary>
        '<returns>The lower feeder associated to the corresponding index</returns>
        '<param name="_global_index">Global index value to be converted in level/local index coordinates</param> 
        '<param name="_level_index">Output converted level index</param> 
        '<param name="_local_index">Output converted within level index</param> 
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Public Overrides Function _determine_level_and_local_index(ByVal _global_index As UInteger, _
                                                                   ByRef _level_index As Integer, _
                                                                   ByRef _local_index As Integer) As VDFTypes.LowerLeveledFeeder Implements Primitives.LeveledOM._determine_level_and_local_index
            'Returns the graphic (index = -1 for associated to this level, 0 for the first lower level
            'etc...

            Dim _number_of_ways_top_level = Internal._number_of_ways

            ' Converts a global way index into a level and an index within that level. Example:
            ' the top has 6 ways and the lower levels have 6, 6 and 3. Global 4 gives level -1,
            ' local 4 and returns Nothing. Global 14 gives 14-6=8, then 8-6=2, so level 1, local
            ' 2. Global 21 is past the last way and makes _lower_levels(3) throw
            ' ArgumentOutOfRangeException.
            If _global_index < _number_of_ways_top_level Then
                'Index is referring to a modules in the associated feeder
                _level_index = -1
                _local_index = _global_index
                Return Nothing
            End If

            Dim _number_of_ways As Integer
            'Assuming things are referencing a lower feeder
            _global_index -= _number_of_ways_top_level

            Dim i As Integer = 0
            If _lower_levels.Count > i Then
                Dim _feeder As VDFTypes.LowerLeveledFeeder = _lower_levels(i)
                _number_of_ways = _feeder._number_of_ways(VDFTypes.FeederSide.One)
                'Is index referring to the current feeder?
                While (_global_index >= _number_of_ways)
                    _global_index -= _number_of_ways
                    i += 1
                    _feeder = _lower_levels(i)
                    _number_of_ways = _feeder._number_of_ways(VDFTypes.FeederSide.One)
                End While

                'if condition above did not hold then index refers to the current feeder
                _level_index = i
                _local_index = _global_index

                Return _feeder
            End If

            ' This is reached only when there are no lower levels and the index lies beyond the
            ' top feeder. The level is reported as -1, but the local index has already had the top
            ' way count subtracted: with 6 top ways, global 8 gives local 2.
            _level_index = -1
            _local_index = _global_index
            Return Nothing

        End Function

#End Region

#Region " Layer-Related Operations "

#End Region

#Region " BoundingBox routines "

        '----------------------------------------------------------------------------
        '<summary>This routine handles updates the many bounding boxes associated to a leveled rail.
        ' It updates the single global bounding box as well as the dedicated boxes for conductor
        ' layout and final circuit location.</summary>
        '<param name="_b">Computes the single global bounding box</param>
        '<param name="_b_for_conductors">Global bounding box for conductor layout</param>
        '<param name="_b_no_incomer">Global bounding box for final circuit layout (does not
        ' include associated feeder's incomer as well as any supply cable)</param>
        '------------------------------------------------------------------------------
        Protected Overrides Sub _additional_update(ByVal _b As Box, ByVal _b_for_conductors As Box, ByVal _b_no_incomer As Box)
            MyBase._additional_update(_b, _b_for_conductors, _b_no_incomer)
            For Each _feeder As VDFTypes.LowerLeveledFeeder In _lower_levels
                If (_feeder IsNot Nothing) Then
                    ' The final circuit box takes the level's own _Box, while the other two boxes
                    ' take its full BoundingBox.
                    _b_no_incomer.AddBox(_feeder._Box)
                    _b.AddBox(_feeder.BoundingBox)
                    _b_for_conductors.AddBox(_feeder.BoundingBox)
                End If
            Next
        End Sub

#End Region

#Region "Resize Option for Undo/Redo "

#Region "Function _shift_levels_down "
        '----------------------------------------------------------------------------
        '<summary>Shifts the levels following the first missing level down by one</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _shift_levels_down()
            ' Closes only the first Nothing slot by moving later entries up one place. Count does
            ' not change.
            Dim i As Integer = 0
            Dim _break As Boolean = False
            For i = 0 To _lower_levels.Count - 1
                If (_lower_levels(i) Is Nothing) Then
                    _break = True
                    Exit For
                End If
            Next
            'The first element to be replaced is i
            If (_break) Then
                For _m As Integer = i To _lower_levels.Count - 2
                    _lower_levels(_m) = _lower_levels(_m + 1)
                Next
            End If
        End Sub
#End Region

#Region "Function _has_graphic_for_undo "
#End Region

#Region "Function _create_undo_graphic"
        Protected Overrides Function _create_undo_graphic() As Object
            Dim _figs As ReplaceLeveledFigureUndoAction
            _figs = New ReplaceLeveledFigureUndoAction(Me)
            _add_undo_item(_figs)
            ' The undo item recorded above is what undo uses. The returned Nothing carries no
            ' graphic.
            Return Nothing
        End Function
#End Region

#Region "Function _clone_levels"
        ''' <summary>
        ''' Keys are the current levels and values are their clones, so callers can map each old
        ''' level to its copy. Entries that are Nothing are skipped.
        ''' </summary>
        Protected Function _clone_levels() As Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder) Implements LeveledOM._clone_levels
            Dim out As New Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder)
            For Each _feeder As VDFTypes.LowerLeveledFeeder In _lower_levels
                If (_feeder IsNot Nothing) Then
                    out(_feeder) = DirectCast(_feeder.Clone, VDFTypes.LowerLeveledFeeder)
                End If
            Next
            Return out
        End Function

#End Region

#Region " Function _replace_leveled_graphics "
        ''' <summary>
        ''' Detaches every current level from the document and then overwrites slots
        ''' 0.._levels.Count-1 in place. _lower_levels must already hold at least _levels.Count
        ''' entries. The new levels reach the document through _post_document.
        ''' </summary>
        Public Sub _replace_leveled_graphics(ByVal _graphic As VDFTypes.BaseShape, _
                                             ByVal _levels As Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder)) Implements Primitives.LeveledOM._replace_leveled_graphics
            MyBase._replace_graphic(_graphic)

            'Remove the original pointers with the document
            Dim _former_levels As List(Of VDFTypes.LowerLeveledFeeder) = New List(Of VDFTypes.LowerLeveledFeeder)(_lower_levels)
            For _j As Integer = 0 To _lower_levels.Count - 1
                Dim _former_level As VDFTypes.LowerLeveledFeeder = _lower_levels(_j)
                If _former_level IsNot Nothing Then
                    _remove_level_to_document(_former_level)
                End If
            Next

            'Add the new levels with the generated graphic
            For _i As Integer = 0 To _levels.Count - 1
                Dim _new_level As VDFTypes.LowerLeveledFeeder = _levels.Values(_i)
                ' Values(_i) follows the dictionary's enumeration order, which must match the
                ' level order the dictionary was filled in by _clone_levels.
                _insert_level_internal(_new_level, _i)
            Next

        End Sub
#End Region

#End Region

#Region " Events Maintenance Routines "

        '----------------------------------------------------------------------------
        '<summary>This routine is called after all presentation mode mirror operations have been enforced
        'This enforces that all connections do stay the same</summary>
        '<param name="_original">Object to be reflected in this one</param>
        '<remarks>Kept as is at the moment may need to be reorganized</remarks>
        '------------------------------------------------------------------------------
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
            ' Mirrored levels are fresh clones. Their ref and graphics handlers must be set again
            ' before they respond to the source.
            MyBase._presentation_mode_mirror_post_op(_original)

            'Reinstate connection handlers for all lower level groups
            For Each _lower_level As VDFTypes.LowerLeveledFeeder In _lower_levels
                _lower_level.ref = _source
                _source._connect_graphics_handlers_internal(_lower_level)
            Next

        End Sub

        '----------------------------------------------------------------------------
        '<summary>Checks levels for block labels changes</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Public Sub _check_levels_for_block_labels_incl() Implements LeveledOM._check_levels_for_block_labels_incl
            ' The top feeder is checked as well as every non-Nothing lower level.
            Internal._check_for_block_labels_incl()
            For Each _lower_level As VDFTypes.LowerLeveledFeeder In _lower_levels
                If (_lower_level IsNot Nothing) Then
                    _lower_level._check_for_block_labels_incl()
                End If
            Next
        End Sub

#End Region

#Region " Handles addition of lower levels to this document "

        '----------------------------------------------------------------------------
        '<summary>Adds all lower levels of this leveled rail to the underlying document</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _add_levels_to_document()
            For Each _level As VDFTypes.LowerLeveledFeeder In _lower_levels
                If (_level IsNot Nothing) Then
                    _add_level_to_document(_level)
                End If
            Next
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Removes all lower levels of this leveled rail from the underlying document</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _remove_levels_to_document()
            For Each _level As VDFTypes.LowerLeveledFeeder In _lower_levels
                If (_level IsNot Nothing) Then
                    _remove_level_to_document(_level)
                End If
            Next
        End Sub

#End Region

#Region " Origin and Displacement "

        '----------------------------------------------------------------------------
        '<summary>Property Origin which also shifts all device locations for underneath levels
        ' according to shift in origin.</summary>
        '<param name="_cond">Boolean condition normally set to false</param>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Public Overrides Property Origin(Optional ByVal _cond As Boolean = False) As MiviTro.Geometry.gPoint
            Get
                Return MyBase.Origin(_cond)
            End Get
            Set(ByVal Value As MiviTro.Geometry.gPoint)

                ' Moves within the PointsEqual tolerance are ignored and record no undo step.
                Dim _moved As Boolean = Not RootContainer.PointsEqual(Value, Origin, 6)

                If Not _moved Then Exit Property

                _check_undo_ecs_matrix()

                ' The shift is taken before the base origin changes. Each lower level then moves
                ' by the same vector and keeps its offset from the top. For example, moving from
                ' (10,0) to (12,5) adds (2,5) to every level origin.
                Dim _shift As gPoint = Value - MyBase.Origin
                MyBase.Origin(_cond) = Value

                For Each lvl As VDFTypes.LowerLeveledFeeder In _lower_levels
                    lvl.Origin += _shift
                Next

            End Set

        End Property


#End Region

#Region " Index Related Handler Routines "

        ''' <summary>
        ''' Converts a local index on _feeder into a global index. _feeder must be Internal or an
        ''' entry of _lower_levels, or the walk runs off the list and throws. With a top of 6 and
        ''' levels of 6 and 6, local 2 on level 1 gives 2+6+6 = 14. _offset is not written.
        ''' </summary>
        Protected Overrides Function _circuits_container_index_and_offset(ByVal _feeder As DeviceManager, _
                                                                          ByVal _index As Integer, _
                                                                          ByRef _offset As Integer) As Integer
            If _feeder Is Internal Then
                Return _index
            End If
            _index += _source.Internal._number_of_ways
            'here we can assume that the device is located one of the levels
            Dim _counter As Integer = 0
            Dim _level As VDFTypes.MixedFeeder = _lower_levels(_counter)
            While (_level IsNot _feeder)
                _index += _level._number_of_ways(VDFTypes.FeederSide.One)
                _counter += 1
                _level = _lower_levels(_counter)
            End While
            Return _index
        End Function

        ''' <summary>
        ''' This is the inverse of _determine_level_and_local_index. _level must be in
        ''' _lower_levels, and the index is found by reference, not by equality.
        ''' </summary>
        Public Function _fetch_index_global(ByVal _level As VDFTypes.LowerLeveledFeeder, ByVal _local_index As Integer) As Integer Implements Primitives.LeveledOM._fetch_index_global
            Dim i As Integer = _local_index + _source.Internal._number_of_ways
            Dim _counter As Integer = 0
            Dim _level_from_list As VDFTypes.LowerLeveledFeeder = _lower_levels(_counter)
            While (_level_from_list IsNot _level)
                i += _level_from_list._number_of_ways(VDFTypes.FeederSide.One)
                _counter += 1
                _level_from_list = _lower_levels(_counter)
            End While
            Return i
        End Function

#End Region

#Region " Layout Handler Routines "


        '----------------------------------------------------------------------------
        '<summary>Returns graphic localized at given index.</summary>
        '<returns>This graphic if index refers to this container. The corresponding
        ' lower level graphic otherwise.</returns>
        '<param name="_index">Global index of device. Assumed to be in the range of the overall waycontainer.</param>
        '<remarks>Note that the graphic corresponding to index -1 is in index 0 while the graphic
        'corresponding to index 0 is in index 1 etc...</remarks>
        '------------------------------------------------------------------------------
        Protected Overrides Function _obtain_graphic_from_index(ByVal _index As Integer) As VDFTypes.MixedFeeder
            Dim _feeder_level_index As Integer
            Dim _local_index As Integer
            Dim out As VDFTypes.MixedFeeder

            out = _determine_level_and_local_index(_index, _feeder_level_index, _local_index)
            'null in this case would refer to associated feeder
            If out Is Nothing Then
                out = _source.Internal
            End If
            Return out
        End Function

#End Region

#Region "Label Layout "

        ''' <summary>
        ''' Rewrites the extension state of every way on every call: it is set for acting extensions
        ''' not hidden in presentation mode and removed otherwise.
        ''' </summary>
        Protected Overrides Sub _fill_extensions_internal()
            _check_undo()
            Dim _circuit As CircuitOM
            Dim _feeder As VDFTypes.MixedFeeder
            Dim _level As VDFTypes.LowerLeveledFeeder
            Dim _index As Integer
            Dim _feeder_level_index As Integer
            Dim _local_index As Integer
            Dim _extension_board As LayoutOM
            For _index = 0 To Atoms.Length - 1
                _level = _determine_level_and_local_index(_index, _feeder_level_index, _local_index)
                If _level Is Nothing Then
                    _feeder = _source.Internal
                Else
                    _feeder = _level
                End If
                _circuit = _circuit_extended(_index, False)


                _extension_board = TryCast(_circuit, LayoutOM)

                If (_extension_board IsNot Nothing) AndAlso _extension_board._acting_extension AndAlso Not _extension_board._hidden_for_presentation_mode Then
                    ' _local_index equals the global index for the top feeder and is
                    ' level-relative for lower levels.
                    _feeder.Extension(_local_index, VDFTypes.FeederSide.One) = _extension_board.Internal
                Else
                    _feeder._remove_extension_at(_local_index, VDFTypes.FeederSide.One)
                End If
            Next
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Layout the final circuits of extension boards once the lower levels have been set consistent
        ' with supply, row and way coordinates for switches and feeders.</summary>
        '<param name="_atoms">Container for atoms in this leveled rail</param>
        '<param name="_switchboards">Container for switchboards in this leveled rail</param>
        '<param name="_final_circuits">Dictionary of final circuits by level.</param> 
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _layout_extension_board_final_circuits_for_levels(ByVal _atoms As BasicContainer(Of CircuitOM), _
                                                                         ByVal _switchboards As BasicContainer(Of CircuitOM), _
                                            ByVal _final_circuits As Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM)))
            ' Walks the atoms in index order and reloads the box and the circuit list only when
            ' the index crosses into another level.
            _check_undo()
            Dim _extension_board As LayoutOM
            Dim _atom_or_switchboard As LayoutOM
            Dim _associated_graphic As VDFTypes.MixedFeeder = DirectCast(Internal, VDFTypes.MixedFeeder)
            Dim _associated_graphic_new As VDFTypes.MixedFeeder
            Dim _box As Box = _associated_graphic._BigBoxQ(VDFTypes.FeederSide.One)
            Dim _final_circuits_enum As IEnumerable(Of CircuitOM) = _final_circuits(_associated_graphic)
            For _i As Integer = 0 To _atoms.Length - 1
                _associated_graphic_new = _obtain_graphic_from_index(_i)
                'Update the level if we switch levels.
                If Not (_associated_graphic_new Is _associated_graphic) Then
                    _associated_graphic = _associated_graphic_new
                    _box = _associated_graphic._BigBoxQ(VDFTypes.FeederSide.One)
                    _final_circuits_enum = _final_circuits(_associated_graphic)
                End If

                _atom_or_switchboard = TryCast(_atoms(_i), LayoutOM)

                ' An atom in a slot takes precedence over a switchboard in the same slot.
                If _atom_or_switchboard Is Nothing Then
                    _atom_or_switchboard = TryCast(_switchboards(_i), LayoutOM)
                End If

                _extension_board = _atom_or_switchboard
                If (_extension_board IsNot Nothing) AndAlso _extension_board._acting_extension Then
                    ' Every acting extension reaching this point must be an ExtensionBoardOM, or
                    ' the DirectCast throws InvalidCastException.
                    DirectCast(_extension_board, ExtensionBoardOM)._layout_final_circuits(_box, _final_circuits_enum)
                End If
            Next
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Replaces the extensions of the associated feeder and of all lower levels</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _replace_extensions_by_level()
            _check_undo()

            Internal._replace_extensions()
            For Each _feeder As VDFTypes.LowerLeveledFeeder In _lower_levels
                If _feeder IsNot Nothing Then
                    _feeder._replace_extensions(VDFTypes.FeederSide.One)
                End If
            Next

        End Sub

        ''----------------------------------------------------------------------------
        ''<summary>Obtains a dictionary of all atoms or extensions by level</summary>
        ''<param name="_atoms">Container for atoms in this leveled rail</param>
        ''<param name="_switchboards">Container for switchboards in this leveled rail</param>
        ''<param name="_include_extensions">Should we include atom extensions in this dictionary?
        'Dictionary is organized so that the key is the first feeder located below each
        ''grouping of atoms. Even if the first ways are associated to this level then these
        ''atoms will have the associated feeder as key.</param> 
        ''<remarks></remarks>
        ''------------------------------------------------------------------------------
        Protected Function _obtain_atoms_extended_by_level_internal(ByVal _atoms As BasicContainer(Of CircuitOM), _
                                                                    ByVal _switchboards As BasicContainer(Of CircuitOM), _
                                                                    Optional ByVal _include_extensions As Boolean = True) _
                                                                                            As Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM))
            ' Groups consecutive indices by the graphic that holds them. The key Internal is
            ' always inserted first, either at the first level change or at the end, so Values(0)
            ' is the top feeder's list. A level that no index maps to gets no key.
            Dim out As New Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM))
            Dim current_list As New List(Of CircuitOM)
            Dim _associated_graphic As VDFTypes.MixedFeeder = DirectCast(Internal, VDFTypes.MixedFeeder)
            Dim _associated_graphic_new As VDFTypes.MixedFeeder
            Dim _atom_or_switchboard As CircuitOM
            For i As Integer = 0 To _atoms.Length - 1
                _associated_graphic_new = _obtain_graphic_from_index(i)
                'When we move up a level we enter a new list
                If Not (_associated_graphic_new Is _associated_graphic) Then
                    ' Relies on indices of one level being contiguous. A graphic seen again later
                    ' would overwrite its earlier list.
                    out(_associated_graphic) = current_list
                    _associated_graphic = _associated_graphic_new

                    current_list = New List(Of CircuitOM)
                End If
                _atom_or_switchboard = _atoms(i)
                If _atom_or_switchboard Is Nothing Then
                    _atom_or_switchboard = _switchboards(i)
                End If

                ' With extensions included, an extension board contributes the atoms it serves
                ' rather than itself. With _include_extensions False it falls through and is added
                ' itself unless it is a GroupOM.
                If ((Helper._is_extension(_atom_or_switchboard) AndAlso _include_extensions)) Then
                    current_list.AddRange(DirectCast(_atom_or_switchboard, ExtendableOM)._obtain_atoms_extended)
                Else
                    If (_atom_or_switchboard IsNot Nothing) Then
                        ' Groups are never listed, so distribution circuits take no part in
                        ' per-level final circuit layout.
                        If TypeOf _atom_or_switchboard Is GroupOM Then
                            Continue For
                        End If
                        current_list.Add(_atom_or_switchboard)
                    End If
                End If
            Next
            out(_associated_graphic) = current_list
            Return out
        End Function

        '----------------------------------------------------------------------------
        '<summary>Layout final circuits by level.</summary>
        '<param name="_atoms">Container for atoms in this leveled rail</param>
        '<param name="_switchboards">Container for switchboards in this leveled rail</param>
        '<param name="_side">Side at which final circuits are to be layed out</param>
        '<param name="_playout_final_circuits">Delegate to layout final circuits</param>
        '<param name="_palign_final_circuits">Delegate to align final circuits</param>
        '<param name="_pdraw_conductor_final_circuit">Delegate to draw conductor for final circuits</param>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _layout_final_circuits_for_levels(ByVal _atoms As BasicContainer(Of CircuitOM), _
                                                         ByVal _switchboards As BasicContainer(Of CircuitOM), _
                                                         ByVal _side As VDFTypes.FeederSide, _
                                                         ByVal _playout_final_circuits As Action(Of IEnumerable(Of CircuitOM), Object, Double, Double, Box), _
                                                         ByVal _palign_final_circuits As StandardLayout(Of Elements.LeveledFeeder)._align_final_circuits_delegate, _
                                                         ByVal _pdraw_conductor_final_circuit As Action(Of IEnumerable(Of CircuitOM), Object, CircuitOM))
            _check_undo()
            ' Extension atoms are left out here, so each level lays out its own final circuits.
            ' The extension boards lay out theirs afterwards against the box of the level they sit
            ' on.
            Dim _atoms_by_level As Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Atoms, ManagedSwitchboards, False)

            'Obtain atoms and switchboards with atom extensions
            Dim _atoms_by_level_with_extensions As Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Atoms, ManagedSwitchboards)

            'Do the actual layout of final circuits by level
            For Each _gpair As KeyValuePair(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM)) In _atoms_by_level
                ' Order matters: each level's circuits are laid out, then the extension board
                ' circuits, then everything is aligned, and conductors are drawn last.
                _playout_final_circuits(_gpair.Value, _source.Internal, fpX, fpY, _gpair.Key._BigBoxQ(_side))
            Next

            'Layout extension board final circuits
            _layout_extension_board_final_circuits_for_levels(_atoms, _switchboards, _atoms_by_level)

            'Then align final circuits for all
            For Each _gpair As KeyValuePair(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM)) In _atoms_by_level
                _palign_final_circuits(_gpair.Value, _gpair.Key)
            Next

            'Then layout conductors
            _draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit, False)

        End Sub

        '----------------------------------------------------------------------------
        '<summary>Layout this leveled rail following the calling of the layout routine</summary>
        '<param name="_atoms">Container for atoms in this leveled rail</param>
        '<param name="_switchboards">Container for switchboards in this leveled rail</param>
        '<param name="_playout_final_circuits">Delegate to layout final circuits</param>
        '<param name="_palign_final_circuits">Delegate to align final circuits</param>
        '<param name="_pdraw_conductor_final_circuit">Delegate to draw conductor for final circuits</param>
        '<param name="_side">Side at which final circuits are to be layed out</param>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Sub _do_leveled_layout_internal( _
                                                ByVal _atoms As BasicContainer(Of CircuitOM), _
                                                ByVal _switchboards As BasicContainer(Of CircuitOM), _
                                                ByVal _playout_final_circuits As Action(Of IEnumerable(Of CircuitOM), Object, Double, Double, Box), _
                                                ByVal _palign_final_circuits As StandardLayout(Of Elements.LeveledFeeder)._align_final_circuits_delegate, _
                                                ByVal _pdraw_conductor_final_circuit As Action(Of IEnumerable(Of CircuitOM), Object, CircuitOM), _
                                                Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            _check_undo()

            _replace_extensions_by_level()

            'Update location of final circuits
            _layout_final_circuits_for_levels(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)

        End Sub

        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)

            _check_undo()
            ' With no lower levels the whole base layout runs. Otherwise _final_circuits is not
            ' consulted and the leveled path is always taken.
            If _number_of_levels <= 0 Then
                MyBase.Layout(_final_circuits)
                Return
            End If

            'Layout final circuits if needed
            Me._do_leveled_layout_internal(Atoms, ManagedSwitchboards, _
                                       AddressOf Me._playout_final_circuits_extension_board, _
                                       AddressOf Me._palign_final_circuits, _
                                       AddressOf Me._pdraw_conductor, _
                                       VDFTypes.FeederSide.One)
            ' Repositioning comes last because it reads the bounding boxes of the circuits just
            ' laid out.
            _reposition_lower_levels()

        End Sub

#End Region

#Region "Levels Maintenance Routines "

#Region "Routines to set _ways_per_level and _number_of_levels for the standard layout "


#End Region

#Region "Adjustment DB Management Options "

        Protected Overrides Sub _handle_adjustment_dbs(Optional ByVal _do_clean_up As Boolean = False)
            _check_undo()
            If _number_of_levels <= 0 Then
                MyBase._handle_adjustment_dbs(_do_clean_up)
                Exit Sub
            End If

            ' With lower levels the base adjustment handling is skipped, and only the optional
            ' clean-up runs.
            If _do_clean_up Then
                _clean_up()
            End If
        End Sub
#End Region

#Region " Inherited Layout Routines (distribution circuit handling) "

        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)
            'Do nothing for leveled feeders
            _check_undo()
            ' With lower levels the base does not lay out distribution circuits. They are placed
            ' through _place_distribution_circuit when untethered or added.
            If Not (_number_of_levels > 0) Then
                MyBase.LayoutDistributionCircuit(circuit)
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM, ByVal index As UInteger)
            'Do nothing for leveled feeders
            _check_undo()

            If Not (_number_of_levels > 0) Then

                MyBase.LayoutDistributionCircuit(circuit, index)
            End If

        End Sub

        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(ByVal circuit As CircuitOM,
                                                                         ByVal index As UInteger, ByVal _extension_board As LayoutOM,
                                                                         ByVal _extension_index As UInteger)
            'Do nothing for leveled feeders
            _check_undo()

            If Not (_number_of_levels > 0) Then
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            End If

        End Sub

        '----------------------------------------------------------------------------
        '<summary>Obtains atoms extended by level, included also the extensions for each atom</summary>
        '------------------------------------------------------------------------------
        Protected Overridable Function _obtain_atoms_extended_by_level() As Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of PelmeRa.Primitives.CircuitOM)) Implements LeveledOM._obtain_atoms_extended_by_level
            Return _obtain_atoms_extended_internal(Atoms, ManagedSwitchboards)
        End Function

        '----------------------------------------------------------------------------
        '<summary>  Handles adjustment at a given side for final circuits</summary>
        '<param name="_side">This is the variable which determines the side at 
        ' which adjustment is being handled</param>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            _check_undo()

            If (_number_of_levels <= 0) Then
                MyBase._HandleAdjustment(_side)
                Exit Sub
            End If


            ' When the padding used by the last layout still applies, only extensions, alignment,
            ' conductors and level positions are refreshed. Any other padding forces a full layout
            ' run.
            If (LastLayoutPadding = pX) Then
                'Do adjustment functions here like alignments of final circuits
                'and redrawing of conductors
                Dim _atoms_by_level As Dictionary(Of VDFTypes.MixedFeeder, IEnumerable(Of PelmeRa.Primitives.CircuitOM)) = _obtain_atoms_extended_by_level()
                'Update extensions
                _replace_extensions_by_level()

                'Then align final circuits for all
                For Each _gpair As KeyValuePair(Of VDFTypes.MixedFeeder, IEnumerable(Of CircuitOM)) In _atoms_by_level
                    _palign_final_circuits(_gpair.Value, _gpair.Key)
                Next

                'Then layout conductors
                _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, _
                                                    AddressOf Me._pdraw_conductor, False)
                Me._reposition_lower_levels()

            Else
                'Run the standard layout routine
                _RunLayout(True)
            End If
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Standard layout routine occurs with greater padding</summary>
        '<remarks>Sets the minimum padding when lower levels exist.
        '</remarks>
        Public Overrides Sub _padding_adjustment_handler()
            ' With any lower level present (i = 1 + Count > 1), both paddings are forced to
            ' Algo.minPadding after the base handler, so the base cannot override them.
            _check_undo()
            MyBase._padding_adjustment_handler()

            Dim i As Integer = 1
            If _lower_levels.Count > 0 Then
                i += _lower_levels.Count
            End If

            If i > 1 Then
                pX = Algo.minPadding
                pY = Algo.minPadding
            End If

        End Sub
#End Region

#Region "Resizing "

#Region " Leveled Methods associated to the routine"

#Region " Preparations for regrow "

        ''' <summary>
        ''' The _number_of_levels parameter shadows the field and is the target count of lower
        ''' levels. Shrinking deletes from the end. Growing keeps existing levels as they are (they
        ''' are resized later) and appends new ones.
        ''' </summary>
        Protected Overridable Sub _prepare_levels_for_regrow(ByVal _number_of_levels As UInteger, _
                                                             ByVal _has_trailing_modules As Boolean, _
                                                             ByVal _trailing_modules As UInteger)
            _check_undo()
            Dim _number_value As UInteger = _number()
            If _number_of_levels < _lower_levels.Count Then
                While _number_of_levels < _lower_levels.Count
                    Dim _level_to_be_deleted As VDFTypes.LowerLeveledFeeder = _lower_levels(_lower_levels.Count - 1)
                    ' The level is removed from the document before it leaves the list.
                    ' _delete_level_internal then disconnects its handlers.
                    _remove_level_to_document(_level_to_be_deleted)
                    _delete_level_internal(_lower_levels.Count - 1)
                End While
            ElseIf _number_of_levels > _lower_levels.Count Then
                Dim _ways_in_last_level As Double = _trailing_modules / _number_value
                Dim _trailing_level_needed As Boolean = _ways_in_last_level < _ways_per_level
                ' Adds every missing level but the last at full width. The last one may be short.
                ' Example: target 2, none existing, 6 ways per level, 2 trailing modules with
                ' _number 1. This creates one level of 6, then one of 2.
                While (_number_of_levels - 1) > _lower_levels.Count
                    'In this case we arrived at a scenario where we can add needed levels
                    _create_new_level(_ways_per_level)
                End While
                If _has_trailing_modules AndAlso _trailing_level_needed Then
                    ' Modules are converted back to ways. The Double result is assigned to
                    ' UInteger, so it rounds to the nearest value.
                    _create_new_level(_trailing_modules / _number_value)
                Else
                    _create_new_level(_ways_per_level)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sizes every graphic and gives each lower level its start offset. Example with _number 1,
        ''' 6 ways per level and 2 lower levels with 2 trailing modules: top 6, level 0 sized 6
        ''' starting at 6, last level sized 2 starting at 12.
        ''' </summary>
        Protected Overridable Sub _resize_levels_for_regrow(ByVal _has_trailing_modules As Boolean, ByVal _trailing_modules As UInteger)
            _check_undo()
            'we will let the undo history manager know we changed the figures
            Dim _new_number_of_modules As UInteger = _ways_per_level * _number()
            Dim _ways_in_last_level As Double = _trailing_modules / _number
            Dim _trailing_level_needed As Boolean = _ways_in_last_level < _ways_per_level

            ' Running total of the modules held by the graphics above the level being set. Each
            ' lower level's WayOffset receives this total.
            Dim _me As UInteger = _new_number_of_modules
            Dim _number_of_modules As UInteger
            ' Trailing ways that are not fewer than _ways_per_level give the top feeder the
            ' trailing module count. Short trailing ways go to the last lower level below instead.
            If _has_trailing_modules AndAlso Not _trailing_level_needed Then
                _number_of_modules = _trailing_modules
            Else
                _number_of_modules = _new_number_of_modules
            End If
            Internal._resize(_number_of_modules)
            _me = _number_of_modules
            Dim lvl As VDFTypes.LowerLeveledFeeder
            For i As Integer = 0 To _lower_levels.Count - 2
                lvl = _lower_levels(i)
                lvl._resize(_new_number_of_modules, VDFTypes.FeederSide.One)
                lvl.WayOffset(VDFTypes.FeederSide.One) = _me
                _me += _new_number_of_modules
            Next

            If _lower_levels.Count > 0 Then
                lvl = _lower_levels(_lower_levels.Count - 1)
                If _has_trailing_modules AndAlso _trailing_level_needed Then
                    lvl._resize(_trailing_modules, VDFTypes.FeederSide.One)
                Else
                    lvl._resize(_new_number_of_modules, VDFTypes.FeederSide.One)
                End If

                lvl.WayOffset(VDFTypes.FeederSide.One) = _me
            End If

        End Sub

        ''' <summary>
        ''' Snapshots the top graphic and every lower level before levels are added or removed. The
        ''' snapshots are NonSerialized and exist only for the duration of _resize_graphic. Each
        ''' list entry must be non-Nothing, because Clone is called on it.
        ''' </summary>
        Public Sub _store_former_graphics()
            _former_modules_per_level = _source.Internal._number_of_ways
            _former_uppermost_graphic = _source.Internal.Clone()
            _former_graphics_lower_levels = New List(Of VDFTypes.LowerLeveledFeeder)
            For Each _figure As VDFTypes.LowerLeveledFeeder In _lower_levels
                _former_graphics_lower_levels.Add(DirectCast(_figure.Clone, VDFTypes.LowerLeveledFeeder))
            Next
        End Sub

        ''' <summary>
        ''' Replays indices 0.._index through both the snapshot taken by _store_former_graphics and
        ''' the current levels. It reports where _index sat before the resize and where it sits now.
        ''' Example: the former layout had a top of 6 and level 0 of 6, and the new one has 4, 4 and
        ''' 4. Index 5 was former level -1, local 5, and is now level 0, local 1. It returns False
        ''' once _index runs past the former levels or the new ones.
        ''' </summary>
        Protected Function _index_and_level_correction_for_resize(ByVal _index As Integer, _
                                                               ByRef _former_level_index As Integer, _
                                                               ByRef _former_level_local_index As Integer, _
                                                               ByRef _new_level_index As Integer, _
                                                               ByRef _new_level_local_index As Integer) As Boolean
            Dim _former_index As Integer = -1
            Dim _new_index As Integer = -1
            Dim _former_graphic As VDFTypes.MixedFeeder = _former_uppermost_graphic

            Dim _new_graphic As VDFTypes.MixedFeeder = _source.Internal
            Dim _new_modules_level As UInteger = _ways_per_level * _number()

            Dim _former_modules_per_level As UInteger = _former_graphic._number_of_ways(VDFTypes.FeederSide.One)
            Dim _new_modules_per_level As UInteger = _new_graphic._number_of_ways(VDFTypes.FeederSide.One)

            _former_level_index = -1
            _new_level_index = -1
            _former_level_local_index = -1
            _new_level_local_index = -1


            For _j As Integer = 0 To _index
                'Step 1: determine the level change if any
                'Former level change
                If _j >= _former_modules_per_level Then
                    _former_index = _former_index + 1
                    If _former_index < _former_graphics_lower_levels.Count Then
                        _former_graphic = _former_graphics_lower_levels(_former_index)
                    Else
                        Return False
                    End If

                    _former_level_index = _former_index

                    'Update modules per level
                    _former_modules_per_level += _former_graphic._number_of_ways(VDFTypes.FeederSide.One)

                    'Reset index
                    _former_level_local_index = -1
                End If

                'New level change
                If _j >= _new_modules_per_level Then
                    _new_index = _new_index + 1
                    If _new_index < _lower_levels.Count Then
                        _new_graphic = _lower_levels(_new_index)
                    Else
                        'This shall never happen
                        Return False
                    End If

                    _new_level_index = _new_index
                    'Update new modules per level
                    _new_modules_per_level += _new_graphic._number_of_ways(VDFTypes.FeederSide.One)

                    'Reset index
                    _new_level_local_index = -1
                End If

                'Step 2: Determine indices
                _former_level_local_index += 1
                _new_level_local_index += 1


            Next

            Return True
        End Function

        ''' <summary>
        ''' Empties the current top feeder and every lower level. Only the snapshots from
        ''' _store_former_graphics keep the devices after this.
        ''' </summary>
        Protected Overridable Sub _clear_leveled_devices()
            _source.Internal._remove_all_devices()
            For Each _lvl As VDFTypes.LowerLeveledFeeder In _lower_levels
                _lvl._remove_all_devices()
            Next
        End Sub

        ''' <summary>
        ''' The order here matters. The new graphics are cleared first, so from this point the
        ''' cloned snapshots hold the only copy of the device data. _store_former_graphics must
        ''' therefore have run before this call.
        ''' </summary>
        Protected Sub _transfer_leveled_devices_for_regrow()
            Dim _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One
            Dim _level_index_clone, _local_index_clone As Integer
            Dim _level_index, _local_index As Integer

            _clear_leveled_devices()

            Dim _former_graphic As VDFTypes.MixedFeeder 'All devices will be transferred from this graphic
            Dim _new_graphic As VDFTypes.MixedFeeder  'All devices will be transferred to this graphic

            For _j As Integer = 0 To Atoms.Length - 1
                'in this case since the number of atoms is the same
                If _index_and_level_correction_for_resize(_j, _level_index_clone, _local_index_clone, _level_index, _local_index) Then
                    ' -1 selects the top graphic. Any other value indexes the snapshot list, or
                    ' _lower_levels for the new side.
                    If _level_index_clone = -1 Then
                        _former_graphic = _former_uppermost_graphic
                    Else
                        _former_graphic = _former_graphics_lower_levels(_level_index_clone)
                    End If

                    If _level_index = -1 Then
                        _new_graphic = _source.Internal
                    Else
                        'Note that the placeholder will default to the default for resize option
                        _new_graphic = _lower_levels(_level_index)
                    End If
                    _new_graphic._copy_devices_at(_former_graphic, _local_index_clone, _local_index, _
                                                  VDFTypes.FeederSide.One, VDFTypes.FeederSide.One, _
                                                  True, False, True, True)
                Else

                    ' Stops at the first index that has no place in the former or the new layout.
                    ' Devices at that index and beyond are not copied.
                    Exit For
                End If
            Next
        End Sub

#End Region

#Region " Computation of trailing ways "

#End Region

#End Region

#Region " Resize Option for Undo/Redo System "


#End Region

#Region " Additional Standard Routines (standard regrow) "

        Protected Overrides Sub _standard_regrow(ByVal length As UInteger)
            _check_undo()
            MyBase._standard_regrow(length)

            ' Copied after the base regrow, so each level takes the breadth and way width as they
            ' stand once the base has run, and then redraws its ways.
            For Each _feeder As VDFTypes.LowerLeveledFeeder In _lower_levels
                _feeder._final_circuit_standard_breadth = _final_circuit_standard_breadth
                _feeder._way_width = _way_width
                _feeder._draw_ways(VDFTypes.FeederSide.One)
            Next

        End Sub

#End Region

#End Region

#End Region

#Region "Reposition lower levels "

        ''' <summary>
        ''' Gives the half-open global way range [lower, upper) of a level. Example: top 6, levels 6
        ''' and 4. Level -1 gives [0,6), level 0 gives [6,12) and level 1 gives [12,16).
        ''' </summary>
        Protected Sub _determine_bounds_from_level(ByVal _level As Integer, ByRef _lower_bound As Integer, ByRef _upper_bound As Integer)
            If _level = -1 Then
                _lower_bound = 0
                _upper_bound = Internal._number_of_ways
            Else
                _lower_bound = 0
                _upper_bound = 0
                Dim _feeder, _feeder_new As VDFTypes.CustomFeeder
                _feeder = DirectCast(Internal, VDFTypes.CustomFeeder)
                _upper_bound = _feeder._number_of_ways(VDFTypes.FeederSide.One)
                For i As Integer = 0 To _level
                    _feeder_new = _lower_levels(i)
                    _lower_bound += _feeder._number_of_ways(VDFTypes.FeederSide.One)
                    _upper_bound += _feeder_new._number_of_ways(VDFTypes.FeederSide.One)
                    _feeder = _feeder_new
                Next
            End If
        End Sub

        '----------------------------------------------------------------------------
        '<summary>Default behavior is to obtain extension circuits and return this object</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Function _obtain_extensions_for_level_internal(ByVal _level As Integer) As List(Of CircuitOM)

            _obtain_extensions_for_level_internal = New List(Of CircuitOM)

            Dim _modules_per_level As UInteger = _compute_modules_per_level()

            'Nothing is returned for non-rails/busses/leveled conductors
            'Below code is for projects with levels
            Dim _positions As List(Of PositionInformation) = _position_information(False)

            'Find List of Final Circuits or switchboard
            Dim _atom As CircuitOM
            Dim _pos_info As PositionInformation
            Dim _lower_bound, _upper_bound As Integer
            _determine_bounds_from_level(_level, _lower_bound, _upper_bound)
            'Restricted to the level range
            For _j As Integer = _lower_bound To _upper_bound - 1
                _pos_info = _positions(_j)
                _atom = _pos_info._circuit
                If _atom IsNot Nothing Then
                    'Here also include the extension circuits
                    If Helper._is_extension(_atom) Then
                        ' Only the extension boards themselves are returned, not the circuits they
                        ' serve.
                        _obtain_extensions_for_level_internal.Add(_atom)
                    End If
                End If
            Next
        End Function

        '----------------------------------------------------------------------------
        '<summary>Obtains extensions of a given level. This is important for layout
        ' purposes.</summary>
        '<returns>A List of objects</returns>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Function _obtain_extensions_for_level(ByVal _level As UInteger) As List(Of CircuitOM)
            Return _obtain_extensions_for_level_internal(_level)
        End Function

        '----------------------------------------------------------------------------
        '<summary>Obtains final circuits in the uppermost level. This is important for layout
        ' purposes.</summary>
        '<returns>A List of final circuit objects</returns>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Function _obtain_uppermost_circuits(Optional ByVal _downstream As Boolean = True) As List(Of CircuitOM)
            Return _obtain_circuits_for_level_internal(-1, _downstream)
        End Function

        '----------------------------------------------------------------------------
        '<summary>Obtains final circuits of a given level. This is important for layout
        ' purposes.</summary>
        '<param name="_level">Specified level for final circuit layout.</param>
        '<returns>A List of objects</returns>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Function _obtain_circuits_for_level(ByVal _level As UInteger, Optional ByVal _downstream As Boolean = True) As List(Of CircuitOM)
            Return _obtain_circuits_for_level_internal(_level, _downstream)
        End Function

        '----------------------------------------------------------------------------
        '<summary>Obtains box for a given level. This is important for layout purpose</summary>
        '<returns>Box to be returned</returns>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Function _obtain_box_for_level(ByVal _level As UInteger, ByRef _circuits_for_level As List(Of CircuitOM)) As Box
            Dim out As New Box

            'Obtains final circuits left and right so that all are accounted for
            Dim _left_circuits As List(Of CircuitOM) = _obtain_circuits_for_level(_level)
            _circuits_for_level = _obtain_circuits_for_level(_level, False)
            For Each _final_circuit As CircuitOM In _left_circuits
                If _condition_to_include_final_circuit_to_box_at_levels(_final_circuit) Then
                    out.AddBox(_final_circuit.BoundingBox)
                End If
            Next

            'Adds underlying box (for latest information on lower levels)
            DirectCast(_lower_levels(_level), VDFTypes.CustomFeeder).Update()
            ' _level must be below Count. The level is updated before its box is read.
            out.AddBox(_lower_levels(_level)._BigBoxQ(VDFTypes.FeederSide.One))

            Return out
        End Function

        '----------------------------------------------------------------------------
        '<summary>Layout for a single lower level</summary>
        '<param name="_lower_level">Lower level to be layed out.</param> 
        '<param name="_level_serving_layout_box">Box for level which serves the given lower level</param> 
        '<param name="_level_receiving_layout_box">Box for the given level</param> 
        '<param name="_circuits_for_lower_level">Final circuits for the given 
        ' lower level.</param> 
        '<param name="_extensions_for_lower_level">Extensions circuits for the given 
        ' lower level.</param> 
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Sub _reposition_lower_levels_internal(ByVal _lower_level As VDFTypes.LowerLeveledFeeder, _
                                                                     ByVal _level_serving_layout_box As Box, _
                                                                     ByVal _level_receiving_layout_box As Box, _
                                                                     ByVal _circuits_for_lower_level As List(Of CircuitOM), _
                                                                      ByVal _extensions_for_lower_level As List(Of CircuitOM))

            ' Moves one lower level and its circuits by a single displacement. The cumulative
            ' direction aligns the midpoints of the two boxes. The level direction places the
            ' receiving box's terminal edge at the serving box's origin edge plus
            ' padding_between_levels, which is never less than 2.
            _check_undo()
            Dim _displacement As New gPoint
            Dim _orig_left_center As gPoint
            Dim _term_left_center As gPoint
            Dim _orig As gPoint
            Dim _term As gPoint

            Dim _cumT As Algo.Cumulative = Algo._cumulative(T1)
            _orig = T1.OriginPoint(_level_serving_layout_box)
            _term = T1.TerminalPoint(_level_receiving_layout_box)
            _orig_left_center = _level_serving_layout_box.MidPoint
            _term_left_center = _level_receiving_layout_box.MidPoint
            'Then displacement in both directions is computed
            _displacement.x = _cumT._plX * (_orig_left_center.x - _term_left_center.x)
            _displacement.y = _cumT._plY * (_orig_left_center.y - _term_left_center.y)

            'Then displace orig term + minimum padding
            _displacement.x += T1._plX * ((_orig.x - _term.x) + T1._pX(padding_between_levels))
            _displacement.y += T1._plY * ((_orig.y - _term.y) + T1._pY(padding_between_levels))

            ' The level, its final circuits and its extension boards all move by the same vector,
            ' so their relative positions are unchanged.
            _lower_level.Origin += _displacement


            For Each _circuit As CircuitOM In _circuits_for_lower_level
                _circuit.Origin() += _displacement
                ' Final circuits also record the displacement in c_Origin. Extension boards below
                ' only get Displacement.
                _circuit.c_Origin = _displacement
                _circuit.Displacement() = _displacement
            Next

            For Each _circuit As CircuitOM In _extensions_for_lower_level
                _circuit.Origin() += _displacement
                _circuit.Displacement() = _displacement
            Next
        End Sub

#End Region

#Region " Distribution Circuit Handling "


        '----------------------------------------------------------------------------
        '<summary>This routine places a distribution circuit</summary>
        '<param name="_supply">Supply whose cumulative relative displacement will be used for placing
        '   this distributin circuit. </param>
        '<param name="_side">Side which this circuit is to be placed</param>
        '<param name="_way">Way at which this distribution circuit is to be placed</param>
        '<param name="_terminal">Terminal of the circuit</param>
        '<param name="_group">Circuit object</param> 
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Sub _place_distribution_circuit_internal(ByVal _supply As LayoutOM,
                                                      ByVal _side As VDFTypes.FeederSide,
                                                  ByVal _way As gPoint,
                                                  ByVal _terminal As gPoint,
                                                  ByVal _group As CircuitOM) Implements LeveledOM._place_distribution_circuit_internal

            _check_undo()

            Dim _rel As Algo.Relative = _supply.Orientation(_side)
            Dim _rel12 As Algo.Cumulative = Algo._cumulative(_rel)

            Dim _disp As New gPoint

            ' The displacement is the supply's own direction times (way − terminal plus one unit
            ' of padding), plus the cumulative direction times (way − terminal). The group is
            ' moved by it and the same value is recorded as its displacement.
            _disp.x = _rel._plX() * ((_way.x - _terminal.x) + _rel._pX(1))
            _disp.y = _rel._plY() * ((_way.y - _terminal.y) + _rel._pY(1))

            _disp.x += _rel12._plX() * (_way.x - _terminal.x)
            _disp.y += _rel12._plY() * (_way.y - _terminal.y)

            _group.Origin() += _disp
            _group.Displacement() = _disp

        End Sub

        '----------------------------------------------------------------------------
        '<summary>This routine places a distribution circuit</summary>
        '<param name="_circuit">Distribution circuit</param>
        '<param name="_index">index</param>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Sub _place_distribution_circuit(ByVal _circuit As CircuitOM, ByVal _index As UInteger)
            _check_undo()

            ' A switchboard is placed through its central switchboard, using its layout manager's
            ' way and terminal, not this rail's.
            Dim _sboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If (_sboard IsNot Nothing) Then
                _sboard = _sboard._obtain_central_switchboard
                ' Each central switchboard is placed at most once while _placed_switchboards
                ' exists. Without that list there is no such check.
                If (_placed_switchboards IsNot Nothing) Then
                    If Not _placed_switchboards.Contains(_sboard) Then
                        _placed_switchboards.Add(_sboard)
                    Else
                        Exit Sub
                    End If
                End If

                _circuit = _sboard
                Dim _cir As LayoutOM = _sboard.LayoutManager
                Dim _supply As VDFTypes.MixedFeeder = _cir.Internal
                Dim _terminal As gPoint = _sboard.Terminal(_cir, _sboard.LayoutManagerSupplyIndex)
                Dim _side As VDFTypes.FeederSide = _cir._side(_sboard.LayoutManagerFromIndex)
                Dim _way As gPoint = _sboard.ActiveSupply.Internal.Way(_sboard.LayoutManagerFromIndex, _side)
                Me._place_distribution_circuit_internal(_cir, _side, _way, _terminal, _circuit)
            Else
                ' Any other circuit is placed at way _index of this rail.
                Dim _supply As LayoutOM = Me
                Dim _terminal As gPoint = _circuit.Terminal(Nothing, 0)
                Dim _side As VDFTypes.FeederSide = _supply._side(_index)
                Dim _way As gPoint = Internal.Way(_index, _side)
                Me._place_distribution_circuit_internal(_supply, _side, _way, _terminal, _circuit)
            End If

        End Sub

        '----------------------------------------------------------------------------
        '<summary>Tethers or untethers the distribution circuits following a change to the
        ' number of levels</summary>
        '<remarks></remarks>
        '------------------------------------------------------------------------------
        Protected Overridable Sub _prepare_distribution_circuits_for_change_to_number_of_levels()
            ' Acts once per recorded change, because the flag is set afterwards. Going from some
            ' lower levels to none may tether. A former count of 0 untethers when the new count
            ' is above 0. A former value of -1 does neither.
            _check_undo()
            If Not _former_number_of_levels_invalid Then
                If _former_number_of_levels > 0 And _number_of_levels = 0 Then
                    _possibly_tether_distribution_circuits()
                ElseIf _former_number_of_levels = 0 And _number_of_levels > 0 Then
                    _untether_distribution_circuits(True)
                End If
            End If
            ' Blocks a second reaction until _set_number_of_levels or _resize_graphic clears the
            ' flag again.
            _former_number_of_levels_invalid = True
        End Sub

        ''' <summary>
        ''' Every graphic's connections are reset first. Ways with neither an atom nor a switchboard
        ''' then also have their connections reset without phase.
        ''' </summary>
        Public Overrides Sub _post_regrow_reset_connections_op()
            Dim _dummy As Integer

            'Also reset the lower level placeholders
            _source.Internal._reset_connections()

            For Each _device In _lower_levels
                _device._reset_connections(VDFTypes.FeederSide.One)
            Next

            For _index As Integer = 0 To Atoms.Length - 1
                _dummy = _index
                Dim _circuit As CircuitOM = Groups.Functions._find_element_from_way(_dummy, 0, Atoms)
                If _circuit Is Nothing Then
                    _dummy = _index
                    _circuit = Groups.Functions._find_element_from_way(_dummy, 0, AllSwitchboards)
                End If
                If _circuit Is Nothing Then
                    _reset_all_connections_without_phase(_index, VDFTypes.FeederSide.One)
                End If
            Next

        End Sub

        Protected Overrides Sub _added_post_op_finally(ByVal node As ElectricalOMCommon.Tree.TreeNode)

            ' Pasted copies are left as they come. _check_for_treatment_following_paste deals with
            ' them.
            If Copying Then
                Exit Sub
            End If

            If _number_of_levels > 0 Then
                Dim _grp As GroupOM = TryCast(node.ExtendedTag, GroupOM)
                If (_grp IsNot Nothing) Then
                    ' A new distribution circuit on a leveled rail is untethered and placed at its
                    ' own index. An added extension board untethers the distribution circuits it
                    ' serves. Every GroupOM here must also be a LayoutOM.
                    If (Not DirectCast(_grp, LayoutOM)._acting_extension) Then
                        _grp.Untethered = True
                        'Invalidate and untether distribution circuits
                        Dim _sboard As SwitchBoardOM = TryCast(_grp, SwitchBoardOM)
                        If _sboard IsNot Nothing Then
                            _sboard._handle_untether_internal()
                        Else
                            _do_the_untether(_grp)
                        End If
                        _place_distribution_circuit(_grp, _index_of(_grp))
                    Else
                        DirectCast(_grp, LayoutOM)._untether_distribution_circuits(True)
                    End If

                End If
            End If

            MyBase._added_post_op_finally(node)

        End Sub

#End Region

#Region " Properties For Serialization "


        '----------------------------------------------------------------------------
        '<summary>Property for lower levels</summary>
        '<returns>List of lower level feeders</returns>
        '<remarks>Objects are treated as leveled feeders. The first element of the list is the
        ' level below this guy</remarks>
        '------------------------------------------------------------------------------
        Public ReadOnly Property LowerLevels() As List(Of VDFTypes.LowerLeveledFeeder) Implements LeveledOM.LowerLevels
            Get
                ' Returns the live list. Changes made through it change this rail.
                LowerLevels = _lower_levels
            End Get
        End Property

#End Region

#Region " Functions to Untether "


#End Region

#Region " Additional Preparation Routines "
#End Region

#Region " Additional Remove Figures "


#End Region

#Region " _condition_to_not_add_group_boxes_to_bounding_box "


#End Region

#Region " _add_conductors_below "

        ''' <summary>
        ''' No conductors are added below a rail with lower levels.
        ''' </summary>
        Public Overrides Sub _add_conductors_below(ByVal _box As Box)
            If NumberOfLevels > 0 Then Exit Sub
            MyBase._add_conductors_below(_box)
        End Sub

#End Region

#Region " Handle Pull Procedures "


        Public Overrides Sub _db_description_change(ByVal _db As CircuitOM)
            MyBase._db_description_change(_db)
            ' A circuit not found (-1) causes no repositioning. A circuit on a lower level
            ' repositions only the levels below it; one on the top repositions all.
            If NumberOfLevels <= 0 Then Exit Sub
            Dim _index As Integer = _index_of(_db)
            If _index <> -1 Then
                Dim _local_index As Integer
                Dim _level_index As Integer
                Dim _level As VDFTypes.LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
                If _level IsNot Nothing Then
                    _reposition_lower_levels(_level_index)
                Else
                    _reposition_lower_levels()
                End If
                AfterModification()
            End If

        End Sub

        Public Overrides Sub _db_cable_change(ByVal _db As CircuitOM)
            MyBase._db_cable_change(_db)
            If NumberOfLevels <= 0 Then Exit Sub
            Dim _index As Integer = _index_of(_db)
            If _index <> -1 Then
                Dim _local_index As Integer
                Dim _level_index As Integer
                Dim _level As VDFTypes.LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
                If _level IsNot Nothing Then
                    _reposition_lower_levels(_level_index)
                Else
                    _reposition_lower_levels()
                End If
                AfterModification()
            End If

        End Sub

        Public Overridable Overloads Sub _update_spare_label(ByVal _circuit As CircuitOM)
            MyBase._update_spare_label(_circuit, -1)
            If NumberOfLevels <= 0 Then Exit Sub
            Dim _index As Integer = _index_of(_circuit)
            If _index <> -1 Then
                Dim _local_index As Integer
                Dim _level_index As Integer
                Dim _level As VDFTypes.LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
                If _level IsNot Nothing Then
                    _reposition_lower_levels(_level_index)
                Else
                    _reposition_lower_levels()
                End If
                AfterModification()
            End If
        End Sub

#End Region

#Region " Pre Shift Option "
        Protected Overrides Sub _pre_shift_op(
                              ByRef _to_function As Object,
                              ByRef _from_function As Object,
                              ByRef _feeder As Object,
                              ByRef _feeder_clone As Object,
                              ByRef _atoms As BasicContainer(Of CircuitOM),
                              ByRef _managed_switchboards As BasicContainer(Of CircuitOM),
                              ByRef _all_switchboards As BasicContainer(Of CircuitOM))
            'added here just in case they forget
            _to_function = Function(ByVal _u As Integer) As Integer
                               Return _u
                           End Function
            _from_function = Function(ByVal _u As Integer) As Integer
                                 Return _u
                             End Function

            ' Indices map one to one. _feeder_clone comes from a new rail built by
            ' clone_no_children.
            _feeder = Internal
            _feeder_clone = CType(clone_no_children, BaseOM).Internal
            _atoms = [List]
            _managed_switchboards = ListSwitchboards
            _all_switchboards = ListAllSwitchboards
        End Sub
#End Region

#Region "Shift Option "

        ''' <summary>
        ''' -1 is set by _LeveledRailDefaults and kept until _set_number_of_levels, _resize_graphic
        ''' or _mirror writes it. A rail made by the copy constructors starts at -1 even when the
        ''' rail it came from had recorded a count.
        ''' </summary>
        Public Sub _check_for_treatment_following_paste() Implements Primitives.LeveledOM._check_for_treatment_following_paste
            'Not checking for cloning condition should keep leveledrail clones consistent.

            If _former_number_of_levels <> -1 Then Return
            'In this case, this means that the original object must have been leveled, so we
            'Untether distribution circuits over there
            If _number_of_levels > 0 Then
                ' Untethers the pasted rail's distribution circuits. The flag then stops the next
                ' post-regrow step from tethering or untethering them again.
                _untether_distribution_circuits(False)
                _former_number_of_levels_invalid = True
            End If

        End Sub

#End Region

#Region " Override for layout schedule when _that index becomes a leveled object "

        Protected Overrides Sub _do_layout_for_spare(ByVal _index As Integer)
            If NumberOfLevels > 0 Then
                ' -1 means no spare slot, so nothing moves.
                If Not _index = -1 Then
                    'this here is a spare number
                    Dim _local_index As Integer
                    Dim _level_index As Integer
                    Dim _level As VDFTypes.LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
                    If _level IsNot Nothing Then
                        _reposition_lower_levels(_level_index)
                    Else
                        _reposition_lower_levels()
                    End If
                    AfterModification()
                End If
            Else
                MyBase._do_layout_for_spare(_index)
            End If
        End Sub
#End Region


    End Class

End Namespace
