' Defines a feeder component whose circuit layout and conductor drawing run through four
' delegates, plus a family of serializable device symbols built on DeviceOM. _funcs_orientation
' reads the runtime type of Layouts.Algo._bottom and binds each delegate to the matching
' LayoutEngine specialisation. The four public wrapper methods only invoke those delegates, so
' binding must happen before any layout or drawing call. ComponentFeeder adds four boolean flags
' that travel through serialization and copy construction, and its copy constructors also clone
' the bound delegates. The device classes add little beyond constructors, a Clone that calls the
' copy constructor, grip flags and label defaults; each Incomer variant subclasses its plain
' counterpart.
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures

Namespace VDFTypes
    <Serializable>
    Public Partial Class ComponentFeeder
        Inherits CustomFeeder
        Implements Primitives.Component, ISerializable

        Public container

        ''' <summary>
        ''' Calls the base first so its entries are stored, then adds the four flags under names
        ''' that must match the ones read back in the deserialization constructor. The layout and
        ''' drawing delegates are not written to the stream.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)

            info.AddValue("_dyn_alt", _dyn_alt)
            info.AddValue("_rel_alt", _rel_alt)
            info.AddValue("_has_alt_ext", _has_alt_ext)
            info.AddValue("_has_reg_ext", _has_reg_ext)
        End Sub

        ''' <summary>
        ''' Constructors are not inherited, so this class needs its own (info, context) constructor
        ''' for deserialization. The names read here must mirror GetObjectData exactly. If any name
        ''' is absent from the stream, SerializationInfo.GetValue throws a SerializationException
        ''' rather than falling back to False.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)

            _dyn_alt = CBool(info.GetValue("_dyn_alt", GetType(Boolean)))
            _rel_alt = CBool(info.GetValue("_rel_alt", GetType(Boolean)))
            _has_alt_ext = CBool(info.GetValue("_has_alt_ext", GetType(Boolean)))
            _has_reg_ext = CBool(info.GetValue("_has_reg_ext", GetType(Boolean)))
        End Sub

        ''' <summary>
        ''' Binds the four composite delegates to one LayoutEngine specialisation chosen by the
        ''' runtime type of Layouts.Algo._bottom: Left and Right pair with Vertical, and Bottom and
        ''' Top pair with Horizontal. For example, if _bottom holds a Top instance, every delegate
        ''' points at a LayoutEngine(Of Top, Horizontal) method. Select Case compares types exactly,
        ''' so a subclass of one of these four matches no case and leaves the delegates as they
        ''' were. A Nothing _bottom throws on GetType.
        ''' </summary>
        Protected Overridable Sub _funcs_orientation()

            Select Case Layouts.Algo._bottom.GetType

                ' Each branch assigns all four delegates from the same specialisation, so layout
                ' and drawing never mix orientations. A new orientation needs a branch that sets
                ' all four.
                Case GetType(PelmeRa.Layouts.Algo.Left)

                    _playout_final_circuits_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Left, Layouts.Algo.Vertical) _
                        ._LayoutFinalCircuitsComposite

                    _playout_distribution_circuits_auto_mode_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Left, Layouts.Algo.Vertical) _
                        ._LayoutDistributionCircuitsAutoModeComposite


                    _pdraw_conductor_composite_groups = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Left, Layouts.Algo.Vertical) _
                        ._DrawConductorCompositeGroups

                    _pdraw_conductor_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Left, Layouts.Algo.Vertical) _
                        ._DrawConductorComposite

                Case GetType(PelmeRa.Layouts.Algo.Right)

                    _playout_final_circuits_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Right, Layouts.Algo.Vertical) _
                        ._LayoutFinalCircuitsComposite


                    _playout_distribution_circuits_auto_mode_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Right, Layouts.Algo.Vertical) _
                        ._LayoutDistributionCircuitsAutoModeComposite


                    _pdraw_conductor_composite_groups = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Right, Layouts.Algo.Vertical) _
                        ._DrawConductorCompositeGroups

                    _pdraw_conductor_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Right, Layouts.Algo.Vertical) _
                        ._DrawConductorComposite

                Case GetType(PelmeRa.Layouts.Algo.Bottom)

                    _playout_final_circuits_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal) _
                        ._LayoutFinalCircuitsComposite


                    _playout_distribution_circuits_auto_mode_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal) _
                        ._LayoutDistributionCircuitsAutoModeComposite


                    _pdraw_conductor_composite_groups = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal) _
                        ._DrawConductorCompositeGroups

                    _pdraw_conductor_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal) _
                        ._DrawConductorComposite

                Case GetType(PelmeRa.Layouts.Algo.Top)

                    _playout_final_circuits_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Top, Layouts.Algo.Horizontal) _
                        ._LayoutFinalCircuitsComposite


                    _playout_distribution_circuits_auto_mode_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Top, Layouts.Algo.Horizontal) _
                        ._LayoutDistributionCircuitsAutoModeComposite


                    _pdraw_conductor_composite_groups = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Top, Layouts.Algo.Horizontal) _
                        ._DrawConductorCompositeGroups

                    _pdraw_conductor_composite = AddressOf Layouts.Algo.LayoutEngine(Of Layouts.Algo.Top, Layouts.Algo.Horizontal) _
                        ._DrawConductorComposite
            End Select
        End Sub

        ''' <summary>
        ''' Forwards unchanged to whichever final-circuit layout routine _funcs_orientation bound.
        ''' If nothing is bound yet, invoking the Nothing delegate throws NullReferenceException.
        ''' box defaults to Nothing and is passed through as is.
        ''' </summary>
        Public Sub _layout_final_circuits( _
            ByVal elements As Groups.Container(Of Primitives.CircuitOM), _
            ByVal pX As Double, _
            ByVal pY As Double, _
            ByVal source As CompositeSystem, _
            ByVal u As UInteger, _
            Optional box As Box = Nothing _
            )

            _playout_final_circuits_composite.Invoke(elements, pX, pY, source, u, box)

        End Sub

        Public Sub _layout_distribution_circuits_auto_mode( _
            ByVal elements As Groups.Container(Of Primitives.CircuitOM), _
            ByVal _box As Box, _
            ByVal pX As Double, _
            ByVal pY As Double _
            )

            ' Adds the Reversed member as a fifth argument, so the bound routine sees the value
            ' Reversed has at call time, not one captured when the delegate was bound.
            _playout_distribution_circuits_auto_mode_composite.Invoke(elements, _box, pX, pY, Reversed)

        End Sub

        Public Sub _draw_conductor( _
            ByVal elements As Groups.Container(Of Primitives.CircuitOM), _
            ByVal pX As Double, ByVal pY As Double, _
            ByVal circuit As Primitives.CircuitOM, _
            ByVal _source As CompositeSystem, _
            ByVal u As UInteger _
            )

            ' Follows the same forwarding pattern as the layout wrappers: circuit, _source and u
            ' go straight to the bound _DrawConductorComposite of the chosen engine.
            _pdraw_conductor_composite.Invoke(elements, pX, pY, circuit, _source, u)

        End Sub

        Public Sub _draw_conductor_groups( _
            ByVal elements As Groups.Container(Of Primitives.CircuitOM), _
            ByVal elements_grps As Object, _
            ByVal pX As Double, ByVal pY As Double, _
            ByVal circuit As Primitives.CircuitOM, _
            ByVal _source As CompositeSystem, ByVal u As UInteger _
            )

            ' elements_grps is typed Object here, so whatever the caller passes reaches the bound
            ' _DrawConductorCompositeGroups without any compile-time type check on this side.
            _pdraw_conductor_composite_groups.Invoke(elements, elements_grps, pX, pY, circuit, _source, u)

        End Sub

        ''' <summary>
        ''' Adds nothing beyond the base constructor. The four flags begin at False, and this
        ''' constructor binds no delegate itself.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This copy constructor also forwards _placeholder to the base. Delegate.Clone gives a
        ''' shallow copy with the same target and method, so the copy lays out with the same engine
        ''' as cp. cp must have all four delegates bound, since calling Clone on a Nothing field
        ''' throws NullReferenceException.
        ''' </summary>
        Public Sub New(cp As ComponentFeeder, _placeholder As Object)
            MyBase.New(cp, _placeholder)

            _playout_final_circuits_composite = cp._playout_final_circuits_composite.Clone
            _playout_distribution_circuits_auto_mode_composite = cp._playout_distribution_circuits_auto_mode_composite.Clone

            _pdraw_conductor_composite_groups = cp._pdraw_conductor_composite_groups.Clone
            _pdraw_conductor_composite = cp._pdraw_conductor_composite.Clone


            ' Flags are copied by value, so later changes on either object do not affect the
            ' other.
            _dyn_alt = cp._dyn_alt
            _rel_alt = cp._rel_alt
            _has_alt_ext = cp._has_alt_ext
            _has_reg_ext = cp._has_reg_ext

        End Sub

        ''' <summary>
        ''' Does the same copying as the constructor above, without the _placeholder argument. Keep
        ''' the two in step when fields are added.
        ''' </summary>
        Public Sub New(cp As ComponentFeeder)
            MyBase.New(cp)

            _playout_final_circuits_composite = cp._playout_final_circuits_composite.Clone
            _playout_distribution_circuits_auto_mode_composite = cp._playout_distribution_circuits_auto_mode_composite.Clone

            _pdraw_conductor_composite_groups = cp._pdraw_conductor_composite_groups.Clone
            _pdraw_conductor_composite = cp._pdraw_conductor_composite.Clone

            _dyn_alt = cp._dyn_alt
            _rel_alt = cp._rel_alt
            _has_alt_ext = cp._has_alt_ext
            _has_reg_ext = cp._has_reg_ext

        End Sub

        ''' <summary>
        ''' These backing fields are Public, so code can set them directly or through HasAltExt and
        ''' HasRegExt. Both routes change the same value that GetObjectData writes.
        ''' </summary>
        Public _has_alt_ext As Boolean
        Public _has_reg_ext As Boolean

        Public Property HasAltExt As Boolean Implements Primitives.Component.HasAltExt
            Get
                Return _has_alt_ext
            End Get
            Set(ByVal value As Boolean)
                _has_alt_ext = value
            End Set
        End Property

        Public Property HasRegExt As Boolean Implements Primitives.Component.HasRegExt
            Get
                Return _has_reg_ext
            End Get
            Set(ByVal value As Boolean)
                _has_reg_ext = value
            End Set
        End Property

        ''' <summary>
        ''' Runs three steps in a fixed order on each hover: _draw_grips first, then _adjustable
        ''' with the hovered point gp, then _RaiseHovered last, after both others have completed.
        ''' </summary>
        Public Overrides Sub RaiseHovered(gp As gPoint)
            _draw_grips()
            _adjustable(gp)
            _RaiseHovered()
        End Sub

        ''' <summary>
        ''' Each insertion-point helper returns an offset built only from the insert's bounding-box
        ''' Width and Height. The result depends on the symbol's size, not on where its box lies,
        ''' and Z is always 0. For a box 4 wide and 2 high this gives (2, 2, 0).
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_bottom(_insert As vdInsert) _
            As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(b.Width / 2, b.Height, 0)
        End Function

        ''' <summary>
        ''' Each _rel variant negates one coordinate of its plain partner: X for bottom and top, Y
        ''' for left and right. With the 4 by 2 box this returns (-2, 2, 0).
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_bottom_rel(_insert As vdInsert) _
             As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(-b.Width / 2, b.Height, 0)
        End Function

        ''' <summary>
        ''' Computes exactly the same point as _component_feeder_insertion_point_bottom, giving (2,
        ''' 2, 0) for a 4 by 2 box.
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_top(_insert As vdInsert) _
         As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(b.Width / 2, b.Height, 0)
        End Function

        ''' <summary>
        ''' Matches the bottom _rel helper, giving (-2, 2, 0) for a 4 by 2 box.
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_top_rel(_insert As vdInsert) _
             As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(-b.Width / 2, b.Height, 0)
        End Function

        ''' <summary>
        ''' Uses the full width and half the height, giving (4, 1, 0) for a 4 by 2 box.
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_left(_insert As vdInsert) _
           As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(b.Width, b.Height / 2, 0)
        End Function

        ''' <summary>
        ''' Negates the half height of the left helper, giving (4, -1, 0) for a 4 by 2 box.
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_left_rel(_insert As vdInsert) _
             As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(b.Width, -b.Height / 2, 0)
        End Function

        ''' <summary>
        ''' Fixes X at 0 and takes half the height for Y, giving (0, 1, 0) for a 4 by 2 box.
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_right(_insert As vdInsert) _
       As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(0, b.Height / 2, 0)
        End Function

        ''' <summary>
        ''' Negates the half height of the right helper, giving (0, -1, 0) for a 4 by 2 box.
        ''' </summary>
        Protected Shared Function _component_feeder_insertion_point_right_rel(_insert As vdInsert) _
             As gPoint
            Dim b As Box = _insert.BoundingBox
            Return New gPoint(0, -b.Height / 2, 0)
        End Function

        ''' <summary>
        ''' Like the extension flags, dyn_alt and rel_alt have Public backing fields that are
        ''' serialized and copied. Any new flag must be added to GetObjectData, the deserialization
        ''' constructor and both copy constructors.
        ''' </summary>
        Public _dyn_alt As Boolean
        Public Property dyn_alt() As Boolean Implements Primitives.Component.dyn_alt
            Get
                Return _dyn_alt
            End Get
            Set(ByVal value As Boolean)
                _dyn_alt = value
            End Set
        End Property

        Public _rel_alt As Boolean
        Public Property rel_alt() As Boolean Implements Primitives.Component.rel_alt
            Get
                Return _rel_alt
            End Get
            Set(ByVal value As Boolean)
                _rel_alt = value
            End Set
        End Property

    End Class

    Public Class HelpersFigures
        ''' <summary>
        ''' Being a Const, the literal 0.001 is compiled into the code of other assemblies that use
        ''' it. Changing it requires rebuilding those callers.
        ''' </summary>
        Public Const _explode_limit As Double = 0.001
    End Class

    ''' <summary>
    ''' Adds no state. Each constructor forwards to CPD, so serialization and copying behave exactly
    ''' as for CPD.
    ''' </summary>
    <Serializable>
    Public Class IncomerCPD
        Inherits CPD
        Implements ISerializable

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As IncomerCPD)
            MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Overriding Clone with this class's own copy constructor keeps the runtime type, so a
        ''' cloned IncomerCPD is still an IncomerCPD, not a CPD. Every class in this file follows
        ''' the same pattern.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New IncomerCPD(Me)
        End Function

    End Class

    <Serializable>
    Public Class CPD
        Inherits DeviceOM
        Implements ISerializable

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As CPD)
            MyBase.New(cp)
        End Sub


        Public Overrides Function Clone() As BaseShape
            Return New CPD(Me)
        End Function

        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            ' Combines this class's flag with the base's by bitwise Or. The result carries
            ' GripSelection.CPD plus whatever MyBase reports.
            Return Primitives.GripSelection.CPD Or MyBase._grip_selection_type()
        End Function

    End Class
    ''' <summary>
    ''' Inherits RCD's label height, pen scale and grip flag unchanged, and adds only constructors
    ''' and its own Clone.
    ''' </summary>
    <Serializable>
    Public Class IncomerRCD
        Inherits RCD
        Implements ISerializable

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As IncomerRCD)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New IncomerRCD(Me)
        End Function

    End Class
    <Serializable>
    Public Class RCD
        Inherits DeviceOM
        Implements ISerializable

        ''' <summary>
        ''' Declared Overridable here rather than overriding a base member. It returns a fixed
        ''' 0.4375, which subclasses may replace; IncomerRCD does not.
        ''' </summary>
        Public Overridable Function _label_height() As Double
            Return 0.4375
        End Function

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As RCD)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New RCD(Me)
        End Function

        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            Return Primitives.GripSelection.RCD Or MyBase._grip_selection_type()
        End Function

        ''' <summary>
        ''' Base defaults run first, then _label_pen_scale is set to 0.175, so this value wins over
        ''' whatever the base assigned. Reversing the order would let the base value stand.
        ''' </summary>
        Public Overrides Sub _Defaults()
            MyBase._Defaults()

            _label_pen_scale = 0.175
        End Sub

    End Class

    ''' <summary>
    ''' Mirrors RCD's label height, pen scale and grip flag, including GripSelection.RCD. It
    ''' inherits DeviceOM directly, though, so it is not an RCD for type checks.
    ''' </summary>
    <Serializable>
    Public Class PVOptimiser
        Inherits DeviceOM
        Implements ISerializable

        Public Overridable Function _label_height() As Double
            Return 0.4375
        End Function

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As PVOptimiser)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New PVOptimiser(Me)
        End Function

        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            Return Primitives.GripSelection.RCD Or MyBase._grip_selection_type()
        End Function

        Public Overrides Sub _Defaults()
            MyBase._Defaults()

            _label_pen_scale = 0.175
        End Sub

    End Class

    ''' <summary>
    ''' Adds nothing to GEMCReader. Its 0.4 label height, 0.175 pen scale and RCD grip flag all
    ''' carry over.
    ''' </summary>
    <Serializable>
    Public Class IncomerGEMCreader
        Inherits GEMCReader
        Implements ISerializable

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As IncomerGEMCreader)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New IncomerGEMCreader(Me)
        End Function


    End Class
    <Serializable>
    Public Class GEMCReader
        Inherits DeviceOM
        Implements ISerializable

        ''' <summary>
        ''' Returns 0.4, unlike the 0.4375 returned by RCD and PVOptimiser.
        ''' </summary>
        Public Overridable Function _label_height() As Double
            Return 0.4
        End Function

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As GEMCReader)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New GEMCReader(Me)
        End Function

        ''' <summary>
        ''' Also reports GripSelection.RCD, Or-combined with the base flags.
        ''' </summary>
        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            Return Primitives.GripSelection.RCD Or MyBase._grip_selection_type()
        End Function

        Public Overrides Sub _Defaults()
            MyBase._Defaults()

            _label_pen_scale = 0.175
        End Sub
    End Class


    ''' <summary>
    ''' Adds nothing to Isolator, so the Isolator grip flag carries over through inheritance.
    ''' </summary>
    <Serializable>
    Public Class IncomerIsolator
        Inherits Isolator
        Implements ISerializable

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As IncomerIsolator)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New IncomerIsolator(Me)
        End Function
    End Class

    ''' <summary>
    ''' Unlike most devices here, defines no grip flag, label height or pen scale of its own, so
    ''' inherited behaviour applies unchanged.
    ''' </summary>
    <Serializable>
    Public Class SPDDevice
        Inherits DeviceOM
        Implements ISerializable

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As SPDDevice)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New SPDDevice(Me)
        End Function
    End Class

    ''' <summary>
    ''' Adds nothing to SPDDevice beyond keeping its own type through Clone.
    ''' </summary>
    <Serializable>
    Public Class IncomerSPDDevice
        Inherits SPDDevice
        Implements ISerializable

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As IncomerSPDDevice)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New IncomerSPDDevice(Me)
        End Function
    End Class


    <Serializable>
    Public Class Isolator
        Inherits DeviceOM
        Implements ISerializable

        Public Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(kind As String, label As String)
            MyBase.New(kind, label)
        End Sub

        Public Sub New(cp As Isolator)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New Isolator(Me)
        End Function

        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            ' Or-combines the Isolator flag with the base flags, as CPD and RCD do with theirs.
            Return Primitives.GripSelection.Isolator Or MyBase._grip_selection_type()
        End Function

    End Class

    ''' <summary>
    ''' Serves as the common base for the devices above; every (kind, label) constructor in this
    ''' file ends up here.
    ''' </summary>
    <Serializable>
    Public Class DeviceOM
        Inherits ProtectiveDevice
        Implements ISerializable

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        ''' <summary>
        ''' The base receives only kind. label is applied afterwards with _apply_label_one(label,
        ''' True), so it runs on a fully constructed base.
        ''' </summary>
        Public Sub New(kind As String, label As String)
            MyBase.New(kind)

            _apply_label_one(label, True)
        End Sub

        Public Sub New(cp As DeviceOM)
            MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Returns a DeviceOM. Subclasses must override Clone, as each one here does, or their
        ''' clones would lose their type.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New DeviceOM(Me)
        End Function

    End Class
End Namespace
