' A drawable shape made of a bus bar skeleton with a left and a right slot panel laid out beside
' it. The constructors build the three parts and point the _prep delegate at _initialization. The
' first FillShapeEntities call therefore sizes and places the panels once, then swaps the delegate
' to a no-op. Setting Origin shifts every installed occupant by the same displacement, except
' while deserializing. Index-based installs flip the index when the skeleton is reversed, then
' send side One to the left panel and any other side to the right.
Imports ElectricalOMCommon.Elements
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports SchematicsVDF
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdText
Imports MiviTro.Professional.vdLights
Imports MiviTro.Professional.vdDimensions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.PrintOutManaging
Imports MiviTro.Serialize
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.EventArguments
Imports MiviTro.Professional.ObjectRestoration
Imports System.Runtime.InteropServices
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Actions
Imports MiviTro.Actions
Imports System.Windows.Forms
Imports MiviTro.Actions.EventArguments
Imports System.Drawing.Drawing2D

<Serializable> Public Class BusBarPanel
    Inherits Shape
    Implements PresentationPanel
    Implements ISerializable

    Protected _busbar_skeleton As BusBarSkeleton

    Protected _panel_left As LeftPanel

    Protected _panel_right As RightPanel

    ''' <summary>
    ''' Shadows the base member of the same name. It starts as a no-op, and _defaults points it at
    ''' _initialization so that the panel arrangement runs once, on the first draw.
    ''' </summary>
    Private Shadows _prep As _preparation = AddressOf _do_nothing

    Private Const _panel_padding As Double = 1



    Protected Sub _move_occupants(_displacement As gPoint)
        Dim _running As StandardOccupant, _index As Integer
        ' An occupant spanning several slots is found at its first slot. The loop variable is then
        ' advanced past its remaining slots so it is moved only once: an occupant at slot 2
        ' needing 3 slots sets _index to 4, and Next resumes at 5.
        For _index = 0 To (_panel_left._slots.Length) - 1
            _running = _panel_left._slots(_index)
            If _running IsNot Nothing Then
                _running.Origin += _displacement
                _running.Update()
                _index += _running._slots_required - 1
            End If
        Next
        For _index = 0 To (_panel_right._slots.Length) - 1
            _running = _panel_right._slots(_index)
            If _running IsNot Nothing Then
                _running.Origin += _displacement
                _running.Update()
                _index += _running._slots_required - 1
            End If
        Next

    End Sub

    Public Overrides Property Origin() As gPoint
        Get
            Return MyBase.Origin
        End Get
        Set(value As gPoint)
            ' The displacement is taken from the old MyBase.Origin, so the occupants must be
            ' shifted before the base origin is assigned. While _deserializing is set, the
            ' occupants are left where they are.
            If (Not _deserializing) Then
                Dim _displacement As gPoint = value - MyBase.Origin
                _move_occupants(_displacement)
            End If
            MyBase.Origin = value
        End Set
    End Property


    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("_busbar_skeleton", _busbar_skeleton)
        info.AddValue("_panel_left", _panel_left)
        info.AddValue("_panel_right", _panel_right)
    End Sub

    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
        _busbar_skeleton = DirectCast(info.GetValue("_busbar_skeleton", GetType(BusBarSkeleton)), BusBarSkeleton)
        ' Read as StandardPanel but cast to LeftPanel, so the stored object must really be a
        ' LeftPanel or DirectCast throws; the same holds for RightPanel below.
        _panel_left = DirectCast(info.GetValue("_panel_left", GetType(StandardPanel)), LeftPanel)
        _panel_right = DirectCast(info.GetValue("_panel_right", GetType(StandardPanel)), RightPanel)
    End Sub

    Public Sub New(_number_of_ways As UInteger, _ph As Phase)
        _create_panel(_number_of_ways, _ph, False, False)
        _defaults()
    End Sub

    Public Sub New(_number_of_ways As UInteger, _ph As Phase, _alternating As Boolean, _reversed As Boolean)
        _create_panel(_number_of_ways, _ph, _alternating, _reversed)
        _defaults()
    End Sub


    ''' <summary>
    ''' The skeleton is cloned, but the left and right panels are taken by reference from _cp, so
    ''' both shapes then share the same panel objects and their slots.
    ''' </summary>
    Public Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim _bbp As BusBarPanel = DirectCast(_cp, BusBarPanel)
        _busbar_skeleton = DirectCast(_bbp._busbar_skeleton._clone(), BusBarSkeleton)
        _panel_left = _bbp._panel_left
        _panel_right = _bbp._panel_right
    End Sub

    Protected Overrides Sub _defaults()
        MyBase._defaults()
        _prep = AddressOf _initialization
    End Sub

    Protected Sub _create_panel(_number_of_ways As UInteger, _ph As Phase, _alternating As Boolean, _reversed As Boolean)
        _busbar_skeleton = New BusBarSkeleton(_number_of_ways, _ph, _alternating, _reversed)
        _panel_left = New LeftPanel(Me)
        _panel_right = New RightPanel(Me)
    End Sub

    Public Property Alternating As Boolean
        Get
            Return _busbar_skeleton.Alternating
        End Get
        Set(value As Boolean)
            _busbar_skeleton.Alternating = value
        End Set
    End Property

    Public Property Modules As UInteger
        Get
            Return _busbar_skeleton.Modules
        End Get
        Set(value As UInteger)
            _busbar_skeleton.Modules = value
        End Set
    End Property

    ''' <summary>
    ''' Changing the module count alone does not reposition anything; _arrange_panels resizes and
    ''' re-places both panels to match the new skeleton.
    ''' </summary>
    Public Sub _resize(_number_of_modules As UInteger)
        _busbar_skeleton.Modules = _number_of_modules
        _arrange_panels()
    End Sub

    Public Sub _rearrange_occupants()

    End Sub

    Public Sub _reset_alternating(_alternating As Boolean)
        _busbar_skeleton.Alternating = _alternating
        _rearrange_occupants()
    End Sub

    ''' <summary>
    ''' Each part is updated first so that the bounding boxes read below are current. Both panels
    ''' are centred vertically on the skeleton, with _panel_padding between them and the skeleton.
    ''' For a skeleton spanning x 0..10 and panels 4 wide, the left target centre is 0-1-2 = -3
    ''' (span -5..-1) and the right is 10+1+2 = 13 (span 11..15).
    ''' </summary>
    Protected Sub _place_panels()
        _busbar_skeleton.Update()
        _panel_left.Update()
        _panel_right.Update()
        Dim _skeleton_box As Box = _busbar_skeleton.BoundingBox
        Dim _min As gPoint = _skeleton_box.Min
        Dim _max As gPoint = _skeleton_box.Max
        Dim _left_box = _panel_left.BoxForPlacement
        Dim _right_box = _panel_right.BoxForPlacement
        Dim _skeleton_mid As gPoint = _skeleton_box.MidPoint
        Dim _left_mid = _left_box.MidPoint
        Dim _right_mid = _right_box.MidPoint
        Dim _target As New gPoint With {.x = _min.x, .y = _skeleton_mid.y}
        _target.x -= _panel_padding + _left_box.Width / 2
        Dim _displacement = _target - _left_mid
        _panel_left.Origin += _displacement
        _panel_left.Update()
        _target.x = _max.x
        _target.x += _panel_padding + _right_box.Width / 2
        _displacement = _target - _right_mid
        _panel_right.Origin += _displacement
        _panel_right.Update()
    End Sub


    Protected Function _number_of_modules() As UInteger


    End Function

    Protected Sub _resize_panels()
        ' Modules / 2 is floating division, and the assignment to UInteger rounds half to even, so
        ' 5 modules give 2 per side while 7 give 4.
        Dim _nomlr As UInteger = _busbar_skeleton.Modules / 2
        Dim _heightlr As UInteger = _busbar_skeleton._height()
        _panel_left._resize(_heightlr, _nomlr)
        _panel_right._resize(_heightlr, _nomlr)
        _update()
    End Sub

    Public Sub _install_occupant_to_left_panel(_occupant As StandardOccupant, _slot As UInteger)
        _update()
        _panel_left.Update()
        _panel_left._install_occupant_to_slot(_occupant, _slot)
    End Sub

    Public Sub _install_occupant_to_right_panel(_occupant As StandardOccupant, _slot As UInteger)
        _update()
        _panel_right.Update()
        _panel_right._install_occupant_to_slot(_occupant, _slot)
    End Sub

    Public Sub _install_spare_to_left_panel(_index As UInteger)
        _update()
        _panel_left.Update()
        _panel_left._install_spare_to_index(_index, FeederSide.One)
    End Sub

    Public Sub _install_spare_to_right_panel(_index As UInteger)
        _update()
        _panel_right.Update()
        _panel_right._install_spare_to_index(_index, FeederSide.One)
    End Sub


    ''' <summary>
    ''' Mirrors the index within the skeleton height when reversed: with height 12, index 0 becomes
    ''' 11 and 11 becomes 0.
    ''' </summary>
    Protected Sub _correct_slot_for_reversal(ByRef _index As UInteger)
        If (_busbar_skeleton._reversed) Then
            _index = _busbar_skeleton._height() - 1 - _index
        End If
    End Sub

    Public Sub _install_occupant_to_index(_occupant As StandardOccupant, _index As UInteger, _side As FeederSide) Implements PresentationPanel._install_occupant_to_index
        _correct_slot_for_reversal(_index)
        If (_side = FeederSide.One) Then
            _install_occupant_to_left_panel(_occupant, _index)
        Else
            _install_occupant_to_right_panel(_occupant, _index)
        End If
    End Sub

    Public Sub _install_spare_to_index(_index As UInteger, Optional _side As FeederSide = FeederSide.One) Implements PresentationPanel._install_spare_to_index
        _correct_slot_for_reversal(_index)
        If (_side = FeederSide.One) Then
            _install_spare_to_left_panel(_index)
        Else
            _install_spare_to_right_panel(_index)
        End If
    End Sub


    ''' <summary>
    ''' The order matters: the panels are resized to the skeleton height and half the modules before
    ''' placement, because _place_panels reads their resulting boxes.
    ''' </summary>
    Protected Sub _arrange_panels()
        _update()
        _resize_panels()
        _place_panels()
    End Sub

    ''' <summary>
    ''' The delegate is reset before arranging, so later FillShapeEntities calls skip the
    ''' arrangement and it runs only once per construction.
    ''' </summary>
    Protected Sub _initialization()
        _prep = AddressOf _do_nothing
        _arrange_panels()
    End Sub


    ''' <summary>
    ''' _prep runs before the parts are added, so the first draw already sees arranged panels; parts
    ''' that are Nothing are skipped.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        MyBase.FillShapeEntities(entities)
        _prep()
        If _busbar_skeleton IsNot Nothing Then _add_figure_to_entities(entities, _busbar_skeleton)
        If _panel_left IsNot Nothing Then _add_figure_to_entities(entities, _panel_left)
        If _panel_right IsNot Nothing Then _add_figure_to_entities(entities, _panel_right)
    End Sub
End Class
