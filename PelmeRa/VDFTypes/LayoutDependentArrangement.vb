' Defines layout-dependent arrangement variants and a bus bar composite that grows by chaining
' feeder components end to end. The arrangement classes differ in whether they request incomer
' adjustment, general adjustment and a mirrored device orientation. Some request these always,
' others only when a serialized reversed flag is set. Each class pairs a serialization constructor
' with GetObjectData and clones through a copy constructor. BusBarSystem starts with one
' ComponentFeeder in Initialize, Extend adds an extension at the front or back, and
' _place_component positions a component against its neighbor using the neighbor's layouts and
' bounding box.
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace VDFTypes
    ''' <summary>
    ''' Arrangement that always asks for both incomer adjustment and general adjustment, and always
    ''' mirrors device orientation.
    ''' </summary>
    <Serializable>
    Public Class IncomerArrangement : Inherits LayoutDependentArrangement
        Implements System.Runtime.Serialization.ISerializable
        ''' <summary>
        ''' Rebuilds from serialized state; no fields beyond the base ones are read, matching
        ''' GetObjectData below, which writes only base state.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Overloads Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal u As UInt32)
            MyBase.New(u)
        End Sub
        ''' <summary>
        ''' Copy constructor; _move is handed to the base unchanged, and _clone calls it with the
        ''' default False.
        ''' </summary>
        Public Sub New(ByVal l As LayoutDependentArrangement, Optional ByVal _move As Boolean = False)
            MyBase.New(l, _move)
        End Sub
        Protected Overrides Function _incomer_adjustment() As Boolean
            Return True
        End Function
        Protected Overrides Function _requires_adjustment() As Boolean
            Return True
        End Function
        Public Overrides Function _clone() As LinearArrangement
            Return New IncomerArrangement(Me)
        End Function
        ''' <summary>
        ''' Every orientation is mirrored, whereas ReversibleArrangement mirrors only when reversed.
        ''' </summary>
        Public Overrides Function _device_orientation(ByVal _orientation As Relative) As Relative
            Return _mirror(_orientation)
        End Function
    End Class
    ''' <summary>
    ''' Asks for incomer adjustment like IncomerArrangement, but leaves general adjustment and
    ''' device orientation to the base class.
    ''' </summary>
    <Serializable>
    Public Class DeprecatedIncomerArrangement : Inherits LayoutDependentArrangement
        Implements System.Runtime.Serialization.ISerializable
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Overloads Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal u As UInt32)
            MyBase.New(u)
        End Sub
        Public Sub New(ByVal l As LayoutDependentArrangement, Optional ByVal _move As Boolean = False)
            MyBase.New(l, _move)
        End Sub
        Protected Overrides Function _incomer_adjustment() As Boolean
            Return True
        End Function
        Public Overrides Function _clone() As LinearArrangement
            Return New DeprecatedIncomerArrangement(Me)
        End Function
    End Class
    ''' <summary>
    ''' Arrangement whose incomer adjustment, general adjustment and orientation mirroring are all
    ''' switched by one serialized reversed flag.
    ''' </summary>
    <Serializable>
    Public Class ReversibleArrangement : Inherits LayoutDependentArrangement
        Implements System.Runtime.Serialization.ISerializable
        ''' <summary>
        ''' Stored under the key _reversed; the serialization constructor and GetObjectData must use
        ''' the same key, since GetBoolean throws when the key is absent.
        ''' </summary>
        Protected _reversed As Boolean
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            _reversed = info.GetBoolean("_reversed")
        End Sub
        Public Overloads Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_reversed", _reversed)
        End Sub

        Public Sub New(ByVal u As UInt32)
            MyBase.New(u)
        End Sub
        ''' <summary>
        ''' Chosen over the LayoutDependentArrangement overload whenever the argument is typed as
        ''' ReversibleArrangement, so _clone keeps the flag; the base-typed overload leaves
        ''' _reversed at False.
        ''' </summary>
        Public Sub New(ByVal l As ReversibleArrangement)
            MyBase.New(l, False)
            _reversed = l._reversed
        End Sub
        Public Sub New(ByVal l As LayoutDependentArrangement, Optional ByVal _move As Boolean = False)
            MyBase.New(l, _move)
        End Sub
        Protected Overrides Function _incomer_adjustment() As Boolean
            Return _reversed
        End Function
        Protected Overrides Function _requires_adjustment() As Boolean
            Return _reversed
        End Function
        ''' <summary>
        ''' Changing the flag only alters what later calls to the adjustment checks and
        ''' _device_orientation return; nothing is recomputed here.
        ''' </summary>
        Public Property Reversed As Boolean
            Get
                Return _reversed
            End Get
            Set(value As Boolean)
                _reversed = value
            End Set
        End Property
        Public Overrides Function _clone() As LinearArrangement
            Return New ReversibleArrangement(Me)
        End Function
        ''' <summary>
        ''' Example: with _reversed False an orientation passes through unchanged; after Reversed =
        ''' True the same input comes back mirrored.
        ''' </summary>
        Public Overrides Function _device_orientation(ByVal _orientation As Relative) As Relative
            If Not _reversed Then
                Return _orientation
            Else
                Return _mirror(_orientation)
            End If
        End Function
    End Class
    ''' <summary>
    ''' Carries the same serialized reversed flag as ReversibleArrangement, but it only gates
    ''' incomer adjustment; general adjustment and device orientation come from the base class.
    ''' </summary>
    <Serializable>
    Public Class DeprecatedReversibleArrangement : Inherits LayoutDependentArrangement
        Implements System.Runtime.Serialization.ISerializable
        Protected _reversed As Boolean
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            _reversed = info.GetBoolean("_reversed")
        End Sub
        Public Overloads Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_reversed", _reversed)
        End Sub

        Public Sub New(ByVal u As UInt32)
            MyBase.New(u)
        End Sub
        ''' <summary>
        ''' Copies the flag; building from a plain LayoutDependentArrangement instead leaves it
        ''' False.
        ''' </summary>
        Public Sub New(ByVal l As DeprecatedReversibleArrangement)
            MyBase.New(l, False)
            _reversed = l._reversed
        End Sub
        Public Sub New(ByVal l As LayoutDependentArrangement, Optional ByVal _move As Boolean = False)
            MyBase.New(l, _move)
        End Sub
        Protected Overrides Function _incomer_adjustment() As Boolean
            Return _reversed
        End Function
        Public Property Reversed As Boolean
            Get
                Return _reversed
            End Get
            Set(value As Boolean)
                _reversed = value
            End Set
        End Property
        Public Overrides Function _clone() As LinearArrangement
            Return New DeprecatedReversibleArrangement(Me)
        End Function
    End Class
    ''' <summary>
    ''' Composite of feeder components laid out as a chain, to which new pieces are added only at
    ''' either end.
    ''' </summary>
    <Serializable>
    Public Class BusBarSystem : Inherits CompositeSystem : Implements System.Runtime.Serialization.ISerializable
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
        End Sub
        ''' <summary>
        ''' Builds the first component in a fixed order: it is hooked, given the system kind and a
        ''' figure from _r, and added to _components before _update runs. The layout, update and
        ''' connection reset follow after that.
        ''' </summary>
        Public Overrides Sub Initialize(_r As Relative, _d As Cumulative)
            Dim component As ComponentFeeder = New ComponentFeeder()
            HookEvents(component)
            component._set_kind(_kind)
            component._layout_dependents_figure(_r)
            _components.Add(component)
            _update()
            'layout_dependents_adjusment
            component._layout_dependents_feeder_having_init() 'the parameter is a default for the moment
            component._do_update()
            component._reset_connections(FeederSide.One) 'required for adjustments
            ' ref and container are set last, after the component has been laid out.
            component.ref = ref
            component.container = Me
        End Sub

        'extension
        Public Function Extendable(ByVal index As UInt32, ByVal _dyn_alt As Boolean) As Boolean
            ' Only the first or last component may be extended, and only if it lacks the requested
            ' kind of extension (alt when _dyn_alt, regular otherwise). The item is fetched before
            ' the end check, so index must lie within the list; with a single component, index 0
            ' counts as both ends.
            Dim comp As Component = _components.Item(index)
            If index = 0 Or index = (_components.Count - 1) Then
                If _dyn_alt Then
                    Return Not comp.HasAltExt
                Else
                    Return Not comp.HasRegExt
                End If
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Adds an extension at the front when before is True, otherwise at the back. It returns
        ''' the value of before, not a success flag. The extension comes from the end component's
        ''' cumulative layout and is handled late bound as Object.
        ''' </summary>
        Public Function Extend(ByVal before As Boolean, ByVal _dyn_alt As Boolean, ByVal _rel_alt As Boolean) As Boolean
            Dim index As Integer
            If before Then
                index = 0
            Else
                index = _components.Count - 1
            End If
            Dim comp As ComponentFeeder = _components.Item(index)
            Dim _extension As Object = comp.CumulativeLayout._extension(_dyn_alt)
            ' _place_component later overwrites ref with this system's own ref.
            _extension.ref = Me
            HookEvents(_extension)
            _extension._set_kind(_kind)
            _extension.rel_alt = _rel_alt
            _extension.dyn_alt = _dyn_alt
            ' The extension gets its figure and devices before insertion, so _place_component can
            ' read its layouts and bounding box.
            _extension._layout_dependents_figure(_extension.RelativeLayout)
            _extension._initialize_devices()
            If before Then
                If _dyn_alt Then
                    comp.HasAltExt = True
                Else
                    comp.HasRegExt = True
                End If
                ' On the front path only, slot 0 of the old first component's device lists is
                ' replaced with an empty list.
                comp._contact._devices(0) = New ExtendedLinkedList(Of BaseShape)()
                _components.Insert(0, _extension)
                comp = _components.Item(index) 'this should keep the new component
                ' After Insert(0, ...), index 0 holds the extension, so these two flags mark the
                ' new piece rather than the old end.
                comp.HasAltExt = Not _rel_alt
                comp.HasRegExt = _rel_alt
                ' Order: _update sees the new list, the extension is resized, then it is placed at
                ' index 0 against the component now at index 1.
                _update()
                _extension._resize(2)
                _place_component(0, _dyn_alt, _rel_alt)
                Return True
            Else
                If _dyn_alt Then
                    comp.HasAltExt = True
                Else
                    comp.HasRegExt = True
                End If
                _components.Add(_extension)
                ' Add appends, so index still names the old last component. The two assignments
                ' below therefore replace the pair of flags just set on it, and the new
                ' extension's flags are not touched here.
                comp = _components.Item(index) 'this should keep the previous one
                comp.HasAltExt = Not _rel_alt
                comp.HasRegExt = _rel_alt
                _update()
                _extension._resize(2)
                ' Example: with three components, index is 2, the extension lands at 3 and is
                ' placed against the component at 2.
                _place_component(index + 1, _dyn_alt, _rel_alt)
                Return False
            End If
        End Function
        ''' <summary>
        ''' Positions the component at index next to a neighbor: the one before it, or, for index 0,
        ''' the one after it, which is the old first component after a front extension. At least two
        ''' components must exist. The origin is the sum of the neighbor's cumulative-layout origin,
        ''' an optional extension adjustment and the neighbor's relative-layout component origin.
        ''' </summary>
        Protected Overloads Sub _place_component(ByVal index As UInt32, ByVal _dyn_alt As Boolean, ByVal _rel_alt As Boolean, Optional _layout As Boolean = True)
            _update()
            Dim component As ComponentFeeder = _components(index)
            Dim previous As ComponentFeeder
            If index <> 0 Then
                previous = _components(index - 1)
            Else
                previous = _components(index + 1)
            End If
            Dim bnd0 As Box = previous.BoundingBox
            Dim r = component.RelativeLayout
            Dim d = component.CumulativeLayout
            Dim rp = previous.RelativeLayout
            Dim dp = previous.CumulativeLayout
            Dim _orig As gPoint
            ' _dyn_alt picks the alt or regular origin from the neighbor's cumulative layout, both
            ' computed on the neighbor's bounding box.
            If _dyn_alt Then
                _orig = dp._orig_alt(bnd0)
            Else
                _orig = dp._orig(bnd0)
            End If
            ' The neighbor's cumulative layout decides whether the component's own relative layout
            ' adds an offset derived from the component's bounding box.
            If dp._needs_extension_adjustment(_dyn_alt) Then
                _orig += r._extension_adjustment((CType(component, CustomFeeder))._bounding_box)
            End If

            ' _rel_alt picks the alt or regular component origin from the neighbor's relative
            ' layout.
            If _rel_alt Then
                _orig += rp._cmp_orig_alt(bnd0)
            Else
                _orig += rp._cmp_orig(bnd0)
            End If
            component.Origin = _orig
            component.Update()
            ' With _layout False, only the position, container, ref and updates change; the
            ' layout, update and connection reset used in Initialize are skipped.
            If _layout Then
                component._layout_dependents_feeder_having_init() 'the parameter is a default for the moment
                component._do_update()
                component._reset_connections(FeederSide.One) 'required for adjustments
            End If
            component.container = Me
            component.ref = ref
            ' The whole system is updated last so that it reflects the moved component.
            Me.Update()
        End Sub
        ''' <summary>
        ''' Re-places an existing component by its list index, reusing its stored dyn_alt and
        ''' rel_alt and skipping the layout steps.
        ''' </summary>
        Public Overloads Sub _place_component(ByVal number_container As Integer)
            With _components(number_container)
                _place_component(number_container, .dyn_alt, .rel_alt, False)
            End With
        End Sub
        ''' <summary>
        ''' Works like the overload above but looks the index up first. A component not in the list
        ''' gives IndexOf -1, which does not fit a UInt32, so the conversion throws instead of
        ''' placing anything.
        ''' </summary>
        Public Overloads Sub _place_component(ByVal component As Component)
            Dim index As UInt32 = _components.IndexOf(component)
            _place_component(index, component.dyn_alt, component.rel_alt, False)
        End Sub
    End Class
End Namespace

'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'. _____________________________________________
'. +------------3------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'  new:
'  ||
'  || previous
'. +------------1------------+
'. |                         |
'. +-------------------------+
'. |||||||||||||||||||||||||||
'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'. _____________________________________________
'. +------------3------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+

'. ___________________________________________
'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'.  new:
'.  ||
'.  || previous
'. +------------1------------+
'. |                         |
'. +-------------------------+
'. ||||||||||||||||||||||||||||
'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+

'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'. _____________________________________________
'. +------------3------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'  new:
'  ||
'  || previous
'. +------------1------------+
'. |                         |
'. +-------------------------+
'. |||||||||||||||||||||||||||
'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'. _____________________________________________
'. +------------3------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+

'. ___________________________________________
'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
'.  new:
'.  ||
'.  || previous
'. +------------1------------+
'. |                         |
'. +-------------------------+
'. ||||||||||||||||||||||||||||
'. +------------2------------+  +------------+
'. |                         |  |            |
'. +-------------------------+  +------------+
