Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Control
Imports System.Windows.Forms
Imports System.Runtime.Serialization
Imports System.ComponentModel
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.dDimensionStyles
Imports MiviTro.Generics
Imports MiviTro.Professional.vdObjects.vdTextStyle
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Tree
Imports System.Reflection
Imports Wintellect.PowerCollections


''' <summary>
''' This is the most important class in this project. Electrical objects are split based on the structure
''' of the electrical circuit into various sections. One continous conductor should be drawn through one section.
''' In this class you define if some given section can be drawn into the given column.
''' By definition root container holds sections that are independant of each other, elements in different sections
''' are connected through the same conductor. This container gives the ability to form foundations for sections that can have
''' connection to multiple other sections.
''' </summary>
''' <remarks></remarks>
<Serializable()>
Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Shared across all root containers; only _begin_noting_labels_at_default_height turns it on.
    ''' </summary>
    Private Shared _noting_labels_at_default_height As Boolean ' Global flag gating recording of labels' default heights.
    ''' <summary>
    ''' The dictionary is keyed by instance, so two labels that compare equal by value are still
    ''' noted separately.
    ''' </summary>
    Private Shared ReadOnly _labels_at_default_height As New Dictionary(Of vdMText, Double)(ReferenceEqualityComparer.Instance) ' Label -> its height at creation. An exactly-equal height means it is on its initial default, i.e. the user has not resized it

    Public Shared _hovered_from_label As VDFTypes.Receiver ' Receiver (DB symbol) whose from label lies under the cursor
    Public Shared _hovered_from_label_index As Integer = -1 ' Db index of the from label that lies under the cursor, -1 if none
    Public Shared _hovered_label As LabelMenuPick
    Private _pending_label_pick As LabelMenuPick
    Public Shared UnderAddingSupplyGlobal As Boolean
    ' True while the root container ghosts the current page rectangle before applying an action that closes the next switch in line.
    Public Shared UnderClosingNextSwitch As Boolean = False
    ' Centralized resources used by current project (layer colors, line styles, image styles, view styles, text styles etc)
    <NonSerialized()> _
  Public Shared ProjectResources As New ExtendedDictionary(Of vdDocument, ElectricalOMCommon.ProjectResources)
    <NonSerialized()> Public MessageOpenEnd As String
    <NonSerialized()> Public MessageOpenStart As Object
    Public AllowMultiTreeSources As Boolean
    ' This dictionary contains info for each one of the boards on the current tree being displayed.
    Public GroupBoardInfoDic As Dictionary(Of GroupOM, BoardInfo)
    ' Correspondence between each group and its database, if applicable:
    Public DBGroupDic As Dictionary(Of DistributionBoard, GroupOM)
    ' Array with all the SwitchesConfigurations that co-exist on the current project for different databases.
    ' Boards on the tree might be drawn more than once on the board due to the need of laid out tie lines that are
    ' directly drawn on the board, but NOT on the tree. For each inserted board we keep record of the tie lines in
    ' the record ties.
    ' VDFTypes.BaseShape where user has clicked to request for the labeling of the device. (Null if no such event is active)
    Protected _labeled_device As VDFTypes.BaseShape
    Private _displaced_dbs_lock As Object ' Lock for the displaced dbs
    Private __disable_change_of_phase_lock As Object ' Lock for _disable_change_of_phase global flag.

    <NonSerialized()> _
    Public BaseControl As MiviTroBaseControl
    ' Current version for the serialization from within this assembly.
    <NonSerialized()> Public Shared SERIALIZE_VERSION As String
#Region "Grouping action information"
#End Region
    ' Each hero section is assigned to the column which contains its hero. This bag cannot be removed or replaced.
    <NonSerialized()> _
    Protected _layers_circuits_dictionary As ExtendedDictionary(Of Integer, List(Of CircuitOM))
    ' Each number is mapped to a string holding the number and a prefix. Use _number_label to get the number and prefix that will end up on the label. Use _name to get the number at position i.
    ' NOTE: _numbered_labels_dictionary holds values/pages that are placed on layers NOT on this root container.
    <NonSerialized()> _
    Protected _numbered_labels_dictionary As ExtendedDictionary(Of Integer, String)
    ' Each number is mapped to a frame that is utilized in place of the titleblock set in the temlate.
    <NonSerialized()> _
    Protected _numbered_frames_dictionary As ExtendedDictionary(Of Integer, Frame)
    ' Each number is mapped to a scaling factor that is utilized on the trackbar on the bottom of the screen. If no such item exists, pick a default value of 1 (zoom factor)
    <NonSerialized()> _
    Protected _numbered_trackbar_values_dictionary As ExtendedDictionary(Of Integer, Integer)
    ' During an undo-redo, this dictionary would be changed altogether. We cannot store invalid states (where some layer has disappeared from the file) in the history so we set a lock on its altering.
    <NonSerialized()> _
    Protected _undo_lock_for_section_replacement As Integer
    ' Each number (page) is mapped to the layer list corresponding to the original file loaded
    ' It will be used to recreate the original page for printing purposes
    <NonSerialized()> _
    Protected _numbered_vdgroups_dictionary As ExtendedDictionary(Of Integer, List(Of Byte()))
    ' Zero layer may also have a group associated with
    ' so  for non-blank pages having items on the 0 layer, this will be the layer list of the group in 0
    <NonSerialized()> _
    Protected _zero_layer_list As List(Of Byte())
    <NonSerialized()> _
    Protected _extents As Box
    <NonSerialized()> Friend _presentation_mode As Dictionary(Of CircuitOM, CircuitOM)
    Public _in_presentation_mode As Boolean
    <NonSerialized()> Public _Show_Calcs As Boolean    '   exceptionally added here since there is no better home for it ELECENG-6052
    Public version As String
    Protected Const _current_version As Integer = 10
    ' Pages are ordered with the position of their title blocks e.g layout coords
    <NonSerialized()>
    Private _ordered_pages As List(Of Integer) ' non-serialized for backwards compatibility
    <NonSerialized()> Public LocalCustomAttributes As Dictionary(Of String, CustomAttribute) ' non-serialized for backwards compatibility
#Region "Action Locks"
    <NonSerialized()> Private _no_layout As Boolean
    <NonSerialized()> Private _lock_no_layout As Object
    <NonSerialized()> Private _no_reorientation As Boolean
    <NonSerialized()> Private _lock_no_reorientation As Object
    <NonSerialized()> Private _no_layout_after As Boolean
    <NonSerialized()> Private _lock_no_layout_after As Object
#End Region
    ' One flag with the tree nodes': while a project is read, their property setters record no undo steps.
    Public Shared Property _deserializing As Boolean
        Get
            Return ElectricalOMCommon.Tree.TreeNode._deserializing
        End Get
        Set(value As Boolean)
            ElectricalOMCommon.Tree.TreeNode._deserializing = value
        End Set
    End Property
    <NonSerialized()> Private _point As gPoint
    <NonSerialized()> Public _width As Double
    <NonSerialized()> Public _height As Double
    <NonSerialized()> Public _M As Matrix
    ' This worker is being utilized to align all open windows by method ArrangeBoards()
    <NonSerialized()> Private _bg_worker As BackgroundWorker
    ' Clipboard items have to be stored on this root container.
    <NonSerialized()> Private _copy As Object
    <NonSerialized()> Private _ccut As Object
    ' Multiple threads my be trying to remove elements from this object at the same time. Statements that refer to this objeect should be locked using this lock.
    <NonSerialized()> Protected _lock_redraw As Object
    <NonSerialized>
    Public _layers_box_items As List(Of LayersItem)
    <NonSerialized()> Public _dont_allow_push_To_Stack_for_gage_history As Boolean
    <NonSerialized()> Public _changing_active_supply As Boolean
    <NonSerialized()> Public _new_or_pasting_supply As Boolean ' true if a new supply is pasted or created in document
    <NonSerialized>
    Public _layers As vdLayers
    <NonSerialized>
    Public _t_layers As vdLayers
    ' Boolean variable to indicate that the START_MOVING_ACTION is in progress
    <NonSerialized()> Private _drawing_mode As Boolean
    ' The schematic's switchboards (single sources), in page order; saved under "Atoms".
    Public Atoms As Groups.Container(Of CircuitOM)
    ' Each circuit that is copied on this dictionary gets mapped to the circuit that holds it.
    <NonSerialized()> Public _copied_circuits As ExtendedDictionary(Of CircuitOM, CircuitOM)
    ' Callbacks happen with delay, they are aimed to be carried our after page and sections have been rendered.
    <NonSerialized()> Public _callbacks As List(Of Action)
#Region "ProjectLevel Generic Management Tree"
    ' Lock useful to know when we are waiting for some sections/pages to be redrawn.
    <NonSerialized()> Protected _lock As ElectricalOMCommon.Tree.TreeNode
    <NonSerialized()> Public _copying_db As Boolean
#End Region
#Region "Undo index variables"
    <NonSerialized()> Public _undo_redo As Boolean
    <NonSerialized()> Public _making_pages As Boolean
    <NonSerialized()> Public _performing_move_incomers_action As Boolean
    <NonSerialized()> Public _performing_move_label_action As Boolean
    <NonSerialized()> Public _performing_move_description_action As Boolean
    <NonSerialized()> Public _selection_for_incomers_movement As CircuitOM
    <NonSerialized()> Public _selection_for_label_movement As CircuitOM
    ' Mouse handler for the procedure followed when moving the board to the last position occupied.
    <NonSerialized()> Public _move_label_handler As System.Windows.Forms.MouseEventHandler
    ' Undo lock variable for the movement of a mouse.
    <NonSerialized()> Public _undo_lock_for_label_movement As Integer
    ' Mouse handler for the procedure followed when moving the board to the last position occupied.
    <NonSerialized()> Public _move_description_handler As System.Windows.Forms.MouseEventHandler
    <NonSerialized()> Public _undo_lock_for_description_movement As Integer
#End Region
#Region "Orphan reorientation variables"
    <NonSerialized()> Public _reorientation As Boolean
#End Region
#Region "Add supply to the root container"
#Region "Replacement"
    <NonSerialized()> Public __selection As CircuitOM ' selection of section/symbol that will be replaced
    <NonSerialized()> Public _trunking_section As CircuitOM ' When a trunking section is being shortened, _trunking_section holds the section that is being defined. If null --> no such action is active.
    <NonSerialized()> Protected _trunking_extension_success_callback As Action
    <NonSerialized()> Protected _trunking_extension_fail_callback As Action
    <NonSerialized()> Public _performing_extension_action As Boolean
    <NonSerialized()> Protected _have_surpassed_movement_threshold As Boolean
#End Region
#End Region
#Region "Board movement variables"
    '''<summary>_selection_for_replacement
    ''' variable containing the selection of the board that will be replaced. 
    ''' </summary>
    ''' <remarks>Right clicking on the drawing board will popup a menu with a list of boards. Clicking on any one of them will fill the variable.</remarks>
    <NonSerialized()> Public _selection_for_replacement As CircuitOM
    ' Each board on the root container can be the subject for replacement in two distinct ways: through inline and through a switchboard.
    <NonSerialized()> Public _selection_base_shape As VDFTypes.BaseShape
    ' Switchboard on the above tree container.
    <NonSerialized()> Public _selection_group As LayoutOM
    ' Bool variable to see if the selection of the board that will be replaced is in manual mode.
    <NonSerialized()> Public _selection_is_manual_mode As Boolean
    ' Mouse location where a right/left (down and up*) click occurred last.
    <NonSerialized()> Private _most_recent_location As System.Drawing.Point
    ' This variable will indicate if the drawn section will completely replace the old object or should it be placed after the switch designating a new supply.
    <NonSerialized()> Public _circuit_replacement As Boolean
    ' Previous lowere left point and origin of the BOARD or bus that is being laid out.
    <NonSerialized()> Private _olp As gPoint
    <NonSerialized()> Private _selectionOrigin As gPoint
    <NonSerialized()> Private _oldDiffX As Double
    <NonSerialized()> Private _oldDiffY As Double
    ' This variable will indicate if any section or symbol is being pulled to be replaced with a new type.
    <NonSerialized()> Public _circuit_replacement_moving As Boolean
    ' This variable indicates that a section is being pulled to completely replace the older section.
    <NonSerialized()> Public _section_replacement_moving As Boolean
#Region "Grip properties"
    '   grip selection object connected to SelectionSet_Schematics, only one such property should be in the program!
    <NonSerialized()> Public _grip_selection As GripSelection
#End Region
    <NonSerialized()> Public _control As MiviTroBaseControl

#Region "Trim values for the frame around the layout and the scale scaling factor of the layout"
    Const _pad_factor As Double = 0.01
#End Region
    ' Current supply that is being used to draw layouts on the root container.
    <NonSerialized> Public _active_supply_node As supply
#Region "Mivitro serialization option"
    <NonSerialized()> Public Shared _serializer As MemorySerializer
    <NonSerialized()> Public Shared _activator As MiviTro.Serialize.Activator
    <NonSerialized()> Public Shared _from_activator As MiviTro.Serialize.Activator
    <NonSerialized()> Public Shared _serialized_layers As ExtendedDictionary(Of vdLayer, Integer)
    <NonSerialized()> Public Shared _deserialized_layers As ExtendedDictionary(Of Integer, vdLayer)
#End Region
    ' mark that the CircuitOM has been created for presentation purposes only
    Private _presentation_copies As HashSet(Of CircuitOM)
    ' Format field: SectionVdid:conduit_duct_tray_index_to_save|dxfcode;value|dxfcode;value|..
    ' If conduit_trunking_index==0 it corresponds to ConduitOM value
    ' If conduit_trunking_index>0 it corresponds to CircuitOM of _cables that holds _connected_trunking value
    Private Shared _conductor_drawings As Dictionary(Of Tuple(Of Object, Integer), String)
    ' Counter useful for developers to understand how many objects were actually skipped from the index (Apr_29_2015)
    Private Shared _conductor_drawings_skipped As Integer
    ' Maximum gap that is allowed between a section and the Database wiring terminals before the conductor is straightened again.
    Private Const _straight_snap As Double = 3 / 8
    Private _straightened_on_drop As Boolean

    Public _performing_insert_symbol_action As Boolean
    ' Minimum change before popup actions are triggered and within which no action is triggered.
    Const _movement_threshold As Integer = 1
    ' If a conductor is drawn in a manual schematics then during save, conductors are drawn in the way the left schematics
    Public Shared _drawing_conductors_as_laid_out As Boolean
    ' Keeps track if moving boards following straight conductors is enabled or disabled.
    Private Shared _moving_boards_following_straight_conductors As Boolean
    ''' <summary>
    ''' These collections are shared by every root container. Because they are ReadOnly, they are
    ''' emptied in place and never replaced.
    ''' </summary>
    Private Shared ReadOnly _boards_following_straight_conductors As New Dictionary(Of CircuitOM, gPoint)
    Private Shared ReadOnly _circuits_joining_straight_layouts As New List(Of CircuitOM)
    Private Shared ReadOnly _circuits_to_straighten_again As New List(Of CircuitOM)
    Public Shared _revit_sync_building_boards As Boolean
    ' Threshold misalignment above which a section is to be extended.
    Const _extension_threshold As Double = 2 ' Inches
    ' Threshold misalignment below which a section is to be extended.
    Const _extension_threshold_in_opposite_direction As Double = 2 ' Inches

    ' Indication that multiple figures (and layouts) may have been selected.
    Public _multi_select As Boolean

    Public _shift_for_multi_press As Boolean

    Protected _no_respond_to_mouse_move As Boolean
    '   variables to handle the "snap at 45 degrees for orthogonal move: Mouse down
    Public _UnderOrthogonalMove As Boolean
    Public _UnderOrthogonalMoveStarted As Boolean ' boolean variable to activate the process OrthogonalMove
    Public StopHorizontalMove As Boolean
    Public StopVerticalMove As Boolean
    ' Dictionary of layouts before movement.
    <NonSerialized()> _
    Private _outlines_before_layout As Dictionary(Of LayoutOM, MiviTro.Geometry.Box)

    ' Whether to resolve LCT branch paths by circuit tags (true) or by parallel positioning i.e. index (false) when deserializing
    Public Shared _parallel_through_ties_off As Boolean
#Region "Zoom after layer is selected."
    ' Skip zooming on the current active figure.
#End Region
#Region "Fields that are loaded/released during layer selection."
    <NonSerialized()>
    Protected _held_pages As HashSet(Of vdLayer)
#End Region
#Region "Members that store instance variables in plugins"
    Public Shared _UnderUndoRedo As Boolean
#End Region
#Region "MouseDown"
    'Variables of Last figure hovered over
    Public Shared _MouseOverFigure As VDFTypes.BaseShape
    Public MouseDown As Boolean
    ' Variable containing the active layers entities
    Public _ActiveLayersEntities As vdEntities
#End Region
    ''' supply used when moving
    Public _grip_selection_hovered_()
#Region "Private variables used in private functions that handle the EVENTS from <Assignment>vdControl"
    Public ActivationCancelled As Boolean
#Region "When GOTO functionality for layouts has been called this object is used to label the object"
    Private Shared _noting_drawn As Boolean ' gate recording circuits created by MText.new_from/removal by RemoveCircuit; set true (and reset to state) while a sweep is running on a RootContainer
    ''' <summary>
    ''' This set is shared across containers, and _noting_drawn decides whether circuits are added
    ''' to it.
    ''' </summary>
    Private Shared _drawn_while_noting As New HashSet(Of CircuitOM)
    <NonSerialized()> Private _mouseX As Integer
    <NonSerialized()> Private _mouseY As Integer
    <NonSerialized()> Private _old_cursor As System.Drawing.Point
#Region "Polyline attached to mouse"
    <NonSerialized()> Public _ActivePolyline As vdPolyline
    <NonSerialized()> Public _ActivePolylineShape As VDFTypes.PolyLine
    <NonSerialized()> Public _ActivePolylineClosestIndex As Integer
#End Region
#Region "FrameMove variables"
    <NonSerialized()> Protected _originating_circuit As CircuitOM
#End Region
#End Region
#End Region
#End Region
#Region "Variables used in subroutines that handle the MOUSE EVENTS from <Assignment>vdControl"
    Private _MovingLabelFromClick As vdMText
#Region "Variable Defined for Double_Click handler"
    Public _selection_for_double_click As CircuitOM
    ' If we are performing an action on the left side or using menu options on the right side,
    ' we learn it easily during a click by decalring this variable public in its subroutine.
    ' on list-based mouse click
    Public UnderMenuActions As Boolean
#End Region
#End Region
    Public _SelectionGroupForActions
    Public _SelectionForActions
    Friend Shared _tracing_turn As Boolean
    Public underClick_HandlerTreeNodeSelection As Boolean
#Region "Supplies vector and U variables used_with Tree Node Color defined supply"
#End Region
#Region "ActionTypes defined as constants and Enum of current selected Actions"
    Public _flag_dont_select_page_from_symbol_click As Boolean
#End Region
    Private __from_right_click_to_tree As Boolean
    Public Shared UnderOpenCloseSwitchFunctionality As Boolean ' Set True after an opening switching action so the opened OCProtection header scales as its parent board grows.
#Region "Flags that describe the nature of the side where tie is supposed to be displayed."
    Public UnderOrphanSwitchboardAction As Boolean
#End Region
    ' Minimum gap at which two boards are placed apart.
    Private Const _board_gap As Double = 3

    ' Minimum gap at which two sections might end up stacked on top of each other. Overcurrent devices that are at sections of different panels might be residing in the same level.
    Private Const _tie_section_gap As Double = 6

    ' For a given GroupOM these are the info that get stored as properties
    ' these items need to be serialized so as to preserve their description
    <NonSerialized>
    Private _beside_records As Dictionary(Of SwitchBoardOM, BesideRecord)

    ' Complete list of places that are being of interest in pasted sections.

    ' Smallest gap between sections of different boards that is allowed.
    Private Const _arrangement_gap As Double = 6

    Public _supply_selection_dialog As SupplySelectionX ' Reference to the supply selection menu that is activated after a supply is selected for board layout.
    ' Flag to enable/ disable the function of displacing the disconnected or reconnected boards to the infront of their respective tie board .
    Public Shared _disableDisplacmentForReconnectinOrphanGlobal As Boolean ' A state variable lost in serialization / deserialization
    ' true while a reconnect/disconnect repositions its boards.
    <NonSerialized>
    Private _keeping_boards_in_place As Boolean

    'The writes within one chain pass that a single board ultimately touches collapse into one undo/redo long transaction.
    <NonSerialized>
    Private _slots_before_edit As HashSet(Of Object)
    Private Shared _chain_edits_running As Integer
#Region "Switching actions Open/close/disconnect/reconnect"
    ' Number of nested switching interrupt actions serviced second order switching beneath a committed command.
    <NonSerialized>
    Private _chain_edit_depth As Integer

    ' Chain currently being serviced: switch writes are diverted onto its working board instead of the real drawing.
    <NonSerialized>
    Private _switching_state As SwitchingState
    ' Number of nested switching interrupt actions serviced while a chain was already underway.
    <NonSerialized>
    Private _switching_depth As Integer
#End Region
    ' Caption of the tie insertion command shown by the closing confirmation.
    Private Const _insert_between_caption As String = "Install tie board between "
    Public Const _remove_tie_caption As String = "Remove tie connection"
    ' Caption prefix of the tie removal command; searches for tie breaks aimed at the same end.
    Private Const _remove_tie_to_caption As String = "Remove tie to "
    ' Slots that remained dark through a disconnect, gaps already laid out for reconnection and shifts of the affected mesh.
    <NonSerialized>
    Private _laid_out_after_taking_out As List(Of SwitchBoardOM)
    <NonSerialized>
    Private _kept_through_disconnect As HashSet(Of Object)

    ' During disconnect we keep notes on which boards really just got laid out. If the user had disconnected m1 (say) from
    ' t1 then displaced components will not be moved for reasons of the assumptions on when to redraw, whereas On the other
    ' hand, if the state of some object has been changed into m1, then we need to lay it out...
    <NonSerialized>
    Private _being_taken_out As SwitchBoardOM ' board currently being removed by a ReDo of a disconnecting tie break. Null when nothing is being taken out

    ''' <summary>
    ''' New Double(3) makes four slots, indices 0 to 3. _perf_n pairs with it index by index.
    ''' </summary>
    Public Shared _perf_ms As Double() = New Double(3) {}
    Public Shared _perf_n As Integer() = New Integer(3) {}
    Public Shared listtorefresh As New Dictionary(Of vdLayer, List(Of ProtectiveDevice))
    Public Shared CopyingAddingMultiSources As Boolean = False

    ' Factor by which the labels of a page are scaled, following the scale of its frame (1 if the frame does not scale labels).
    Public Function LabelHeightFactor(_layer As vdLayer) As Double
        ' A missing layer, a page without a frame, or a page without a trackbar value all give the
        ' neutral factor 1.
        If _layer Is Nothing Then
            Return 1
        End If
        Dim _frame As Frame = Nothing
        If Not _layers_frames_dictionary.TryGetValue(_layer, _frame) OrElse _frame Is Nothing Then
            Return 1
        End If
        ' Bit 32 of _scale_with_frame is what makes a frame scale the labels of its page. When it
        ' is clear, the factor stays 1 whatever the trackbar holds.
        If (_frame._scale_with_frame And 32) = 0 Then
            Return 1
        End If
        Dim _value As Integer
        ' The page's trackbar value is turned into a scale by Frame.PageScale. Without a stored
        ' value the factor is 1.
        If Not _layers_trackbar_values_dictionary.TryGetValue(_layer, _value) Then
            Return 1
        End If
        Return Frame.PageScale(_value)
    End Function

    Public Shared Function ScaledLabelHeight(_height As Double, _factor As Double) As Double
        ' Heights are kept to 4 decimals, with midpoints rounded away from zero. For example, 0.1
        ' with a factor of 1.33333 gives 0.133333, which is stored as 0.1333. Later exact-height
        ' comparisons see this rounded value.
        Return Math.Round(_height * _factor, 4, MidpointRounding.AwayFromZero)
    End Function

    Private Shared Sub _resize_element_label(_owner As VDFTypes.BaseShape, _label As vdMText, _element As VDFTypes.BaseShape, _ratio As Double)
        ' Both shapes go through _check_undo before the height is touched. Keep these calls ahead
        ' of the assignment.
        _element._check_undo()
        _owner._check_undo()
        _label.Height = ScaledLabelHeight(_label.Height, _ratio)
        _label.Update()
        ' The owner reapplies the label text after the height change, so it works from the resized
        ' label.
        _owner._apply_label_one(_label.TextString, False)
    End Sub

    ' Scales every element label of the page by the given ratio.
    Private Sub _scale_labels_with_frame(_layer As vdLayer, _ratio As Double)
        ' Heights are left alone while undoing or redoing. Rescaling there would apply the ratio
        ' again on top of the heights that the history restores.
        If Not _UnderUndoRedo Then
            Dim touched As New HashSet(Of VDFTypes.BaseShape)
            ' This enumerates a snapshot. Resizing a label and reapplying its owner's text may
            ' change what _page_element_labels yields for the page.
            For Each entry As (VDFTypes.BaseShape, vdMText, VDFTypes.BaseShape) In _page_element_labels(_layer).ToList()
                _resize_element_label(entry.Item1, entry.Item2, entry.Item3, _ratio)
                ' Elements are gathered in a set so each one is updated and invalidated once, even
                ' when it owns several labels.
                touched.Add(entry.Item3)
            Next
            For Each element As VDFTypes.BaseShape In touched
                element.Update()
                ' Every element is assumed to be a vdFigure. One that is not throws
                ' InvalidCastException here.
                CType(element, vdFigure).Invalidate()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only while noting is on, this records the label's current height. A second call for the same
    ''' label overwrites the earlier height.
    ''' </summary>
    Public Shared Sub _label_given_default_height(_label As vdMText)
        If _noting_labels_at_default_height AndAlso _label IsNot Nothing Then
            _labels_at_default_height(_label) = _label.Height
        End If
    End Sub

    ''' <summary>
    ''' A label that keeps an explicit height is removed from the notes, so the frame scaling never
    ''' resizes it.
    ''' </summary>
    Public Shared Sub _label_given_kept_height(_label As vdMText)
        If _noting_labels_at_default_height AndAlso _label IsNot Nothing Then
            _labels_at_default_height.Remove(_label)
        End If
    End Sub

    ' Starts noting labels created at their default height, only if some frame scales its labels.
    Public Sub _begin_noting_labels_at_default_height()
        ' Notes from any earlier sweep are dropped first. The dictionary and the flag are shared
        ' by all root containers, so this also clears notes taken for another container.
        _labels_at_default_height.Clear()
        _noting_labels_at_default_height = False
        ' With no frames dictionary, or no frame having bit 32 set, noting stays off and later
        ' label creations record nothing.
        If _layers_frames_dictionary IsNot Nothing Then
            For Each _frame As Frame In _layers_frames_dictionary.Values
                If _frame IsNot Nothing AndAlso (_frame._scale_with_frame And 32) <> 0 Then
                    _noting_labels_at_default_height = True
                    Return
                End If
            Next
        End If
    End Sub

    ' Scales the labels noted at their default height to the scale of their page. Returns True if any label was scaled.
    Public Function _scale_new_labels_with_frame() As Boolean
        ' If nothing was noted, nothing is scaled and nothing is redrawn.
        If _labels_at_default_height.Count = 0 Then
            Return False
        End If
        ' The noted heights are copied and the shared dictionary is cleared before any label is
        ' resized. Labels noted while this sweep runs then land in the emptied dictionary and wait
        ' for a later call, instead of entering the set being consulted here.
        Dim noted As New Dictionary(Of vdMText, Double)(_labels_at_default_height, ReferenceEqualityComparer.Instance)
        _labels_at_default_height.Clear()
        Dim touched As New HashSet(Of VDFTypes.BaseShape)
        ' The keys are snapshotted because resizing labels may touch the frames dictionary's owner
        ' state while it is being enumerated.
        For Each _layer As vdLayer In _layers_frames_dictionary.Keys.ToList()
            Dim factor As Double = LabelHeightFactor(_layer)
            ' Pages whose factor is 1 (within 1e-7) are skipped, since scaling them would change
            ' nothing.
            If Not (Math.Abs(factor - 1) < 0.0000001) Then
                For Each entry As (VDFTypes.BaseShape, vdMText, VDFTypes.BaseShape) In _page_element_labels(_layer).ToList()
                    Dim noted_height As Double
                    ' A label is scaled only if it was noted and its height still matches the
                    ' noted one within 1e-7. For example, a label noted at 0.125 and still at
                    ' 0.125 is scaled. If it has since been set to 0.2, it is left as it is.
                    If noted.TryGetValue(entry.Item2, noted_height) AndAlso Not (Math.Abs(entry.Item2.Height - noted_height) > 0.0000001) Then
                        _resize_element_label(entry.Item1, entry.Item2, entry.Item3, factor)
                        touched.Add(entry.Item3)
                    End If
                Next
            End If
        Next
        For Each element As VDFTypes.BaseShape In touched
            element.Update()
            CType(element, vdFigure).Invalidate()
        Next
        ' True only if at least one element had a label resized.
        Return touched.Count > 0
    End Function

    ' Finds the from label under the point. Returns True if the hovered label changed.
    Private Function _update_hovered_from_label(_figures As vdArray(Of vdFigure), _point As gPoint) As Boolean
        Dim hovered As VDFTypes.Receiver = Nothing
        Dim index As Integer = -1
        If _figures IsNot Nothing Then
            ' Figures are tried in array order and the first receiver with a label at the point
            ' wins. Figures that are not receivers are ignored.
            For Each figure As Object In _figures
                Dim candidate As VDFTypes.Receiver = TryCast(figure, VDFTypes.Receiver)
                If candidate IsNot Nothing Then
                    index = candidate._db_label_index_at(_point)
                    If index >= 0 Then
                        hovered = candidate
                        Exit For
                    End If
                End If
            Next
        End If
        ' False means the same receiver and the same label are still under the cursor, so the
        ' caller need not repaint.
        If hovered Is _hovered_from_label AndAlso index = _hovered_from_label_index Then
            Return False
        End If
        _hovered_from_label = hovered
        ' When nothing is hit, index still holds the last candidate's negative result. So the
        ' stored index is forced back to -1 whenever no receiver was found.
        _hovered_from_label_index = If(hovered Is Nothing, -1, index)
        Return True
    End Function

    Private Function _from_label_for_menu(_circuit As CircuitOM) As Integer
        ' The pick is cleared first, so a stale index never survives one of the early returns
        ' below.
        _from_label_index_for_menu = -1
        Dim candidate As VDFTypes.Receiver = If(_circuit Is Nothing, Nothing, TryCast(_circuit.Internal, VDFTypes.Receiver))
        If candidate Is Nothing OrElse _doc Is Nothing OrElse _control Is Nothing Then
            Return -1
        End If
        ' The screen mouse position is converted to the control's client coordinates, then to
        ' drawing coordinates. This requires _control to be a Windows Forms Control, or the cast
        ' throws.
        Dim cursor As gPoint = _doc.CursorPos(CType(_control, Control).PointToClient(Control.MousePosition))
        ' Unlike the hover test, this uses the near lookup on the circuit's own receiver, and the
        ' result is kept for the menu actions.
        _from_label_index_for_menu = candidate._db_label_index_near(cursor)
        Return _from_label_index_for_menu
    End Function

    Private Function _from_labels_moved(_circuit As CircuitOM) As Boolean
        Dim candidate As VDFTypes.Receiver = If(_circuit Is Nothing, Nothing, TryCast(_circuit.Internal, VDFTypes.Receiver))
        ' Labels count as moved if either their offsets or their turns differ from the defaults.
        Return candidate IsNot Nothing AndAlso (candidate.HasMovedDbLabels OrElse candidate.HasTurnedDbLabels)
    End Function

    Private Function _from_labels_hidden(_circuit As CircuitOM) As Boolean
        Dim candidate As VDFTypes.Receiver = If(_circuit Is Nothing, Nothing, TryCast(_circuit.Internal, VDFTypes.Receiver))
        Return candidate IsNot Nothing AndAlso candidate.HasHiddenDbLabels
    End Function

    Public Sub ShowHideFromLabel(_treated_circuit As CircuitOM, _show As Boolean)
        Dim candidate As VDFTypes.Receiver = If(_treated_circuit Is Nothing, Nothing, TryCast(_treated_circuit.Internal, VDFTypes.Receiver))
        Dim undo_index As Integer
        ' Nothing happens, and no undo step is recorded, when the circuit has no receiver or its
        ' labels are already in the requested state.
        If candidate IsNot Nothing AndAlso candidate.HasHiddenDbLabels <> (Not _show) Then
            TreeView._RaiseNeedsBeginUndo(If(_show, "Show From label", "Hide From label"), False, undo_index)
            Try
                ' The order matters inside the undo step. The history is forced before the hidden
                ' state changes, and the labels are rebuilt from the new state before the receiver
                ' updates.
                _treated_circuit._force_undo_history()
                candidate._set_db_labels_hidden(Not _show)
                _treated_circuit._recreate_db_labels()
                candidate.Update()
            Finally
                ' The undo step is closed in Finally, so an exception during the change still ends
                ' the step that was begun.
                TreeView._RaiseNeedsEndUndo(undo_index)
            End Try
            ' The redraw runs only after the undo step is closed, and only when the state actually
            ' changed.
            Document.Redraw(True)
        End If
    End Sub

    Private Sub _reset_from_labels(_circuit As CircuitOM)
        Dim candidate As VDFTypes.Receiver = If(_circuit Is Nothing, Nothing, TryCast(_circuit.Internal, VDFTypes.Receiver))
        If candidate IsNot Nothing Then
            ' Both resets always run, so turns are reset even when offsets were already reset. Do
            ' not fold them into one OrElse expression, which would skip the second.
            Dim offsets_reset As Boolean = candidate._reset_db_label_offsets()
            Dim turns_reset As Boolean = candidate._reset_db_label_turns()
            ' Labels are rebuilt only if one of the resets reported a change.
            If offsets_reset OrElse turns_reset Then
                _circuit._recreate_db_labels()
            End If
        End If
    End Sub

End Class
