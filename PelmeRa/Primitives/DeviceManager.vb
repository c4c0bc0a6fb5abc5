' Contract for the device arrangement of a board, built on Manager. Devices, external devices and
' conductor extensions are addressed by a way index and, in the _at forms, by a second index
' lindex. Nearly every member also takes a FeederSide that defaults to One. Around these it
' declares the ways and their geometry, install and remove calls in public and underscore forms,
' paging a conductor out to a separate page and restoring it, collapse and expand, connection
' resets, layout of dependents, labels and orientation.
Imports PelmeRa.VDFTypes

Imports MiviTro.Geometry
Imports PelmeRa.Layouts
Imports ElectricalOMCommon.Elements

Namespace Primitives
Public Interface DeviceManager
    Inherits Manager

    ''' <summary>
    ''' _index is a signed Integer here, while most index parameters below are UInt16 or UInt32.
    ''' </summary>
    Sub _hide_conductor_on_separate_page(ByVal _index As Integer, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    ''' <summary>
    ''' Takes the db element to show, along with the index and side; the hide form above needs no
    ''' db.
    ''' </summary>
    Sub _show_conductor_on_separate_page(ByVal db As ElectricalOMCommon.element, ByVal _index As Integer, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ReadOnly Property RelativeLayout() As Layouts.Algo.Relative
    ReadOnly Property CumulativeLayout() As Layouts.Algo.Cumulative

    WriteOnly Property Displacement() As Object

    ReadOnly Property _Box() As Box
    ReadOnly Property _Off_Box() As Box

    ''' <summary>
    ''' A read-only property; _bounding_box below is a function with the same Box result.
    ''' </summary>
    ReadOnly Property BoundingBox() As Box
    Function _bounding_box() As Box

    ''' <summary>
    ''' A read-write property that takes a parameter: side defaults to One, so a bare Max reads or
    ''' sets the point for side One.
    ''' </summary>
    Property Max(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As MiviTro.Geometry.gPoint
    ''' <summary>
    ''' u is UInt16, so only 0 to 65535 fit; passing a larger UInt32 or Integer throws
    ''' OverflowException under VB's default integer checks.
    ''' </summary>
    Function Way(ByVal u As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As gPoint
    Function Connection(ByVal u As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As gPoint
    Function ConnectionInternal(ByVal u As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As gPoint

    Sub _apply_orientation()

    ''' <summary>
    ''' The indexes are UInt32 here, though the install and remove members take UInt16.
    ''' </summary>
    Sub _move_devices(ByVal _from_index As UInt32, ByVal _to_index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    'transform functions
    Function _expand_if_necessary(ByVal index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As Boolean
    ''' <summary>
    ''' Returns nothing, while _expand_if_necessary above returns a Boolean.
    ''' </summary>
    Sub _collapse_if_necessary(ByVal index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    Sub _remove_bridge(ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    Sub _remove_external_device_at(ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    Sub _install_external_device_at(ByVal device As VDFTypes.Device, ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_conductor_extension(ByVal device As VDFTypes.BaseShape, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _remove_conductor_extensions(ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)



    ''' <summary>
    ''' Takes a UInt16 midx and a gPoint; _external_device_connection has the same shape.
    ''' </summary>
    Sub _extension_connection(ByVal midx As UInt16, ByVal gp As gPoint, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _external_device_connection(ByVal midx As UInt16, ByVal gp As gPoint, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    Sub _initialize_devices()

    Sub _reposition_external_devices(ByVal u As Integer, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _reposition_conductor_extensions(ByVal _u As UInt16, ByVal side As VDFTypes.FeederSide)
    ''' <summary>
    ''' Overloaded with the next member: passing a Relative selects this form, and passing a
    ''' CustomFigure, with an optional side, selects the other.
    ''' </summary>
    Sub _layout_dependents_figure(ByVal _r As Layouts.Algo.Relative)
    Sub _layout_dependents_figure(ByVal figure As VDFTypes.CustomFigure, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _layout_dependents_feeder_having_init()
    Sub _layout_dependents_feeder()

    Sub _set_way_width(ByVal x As Double)
    Sub _set_final_circuit_standard_breadth(ByVal x As Double)
    Sub _set_kind(ByVal kind As String)
    Sub _remove_grips()
    Sub _draw_grips()
    ''' <summary>
    ''' Overloaded by parameter type with the Function below. For example, _resize(5) with an
    ''' Integer literal binds to the Double form, because Integer widens to Double but narrows to
    ''' UInt32; only a UInt32 argument reaches this Sub.
    ''' </summary>
    Sub _resize(ByVal u As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Function _resize(ByVal x As Double) As Boolean


    ''' <summary>
    ''' Two labelling forms, plain and alternating, both defaulting to side One.
    ''' </summary>
    Sub _label_ways(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _label_ways_alternating(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _draw_ways(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    Sub _do_update()

    'inner graphic operations
    Sub install_device(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    ''' <summary>
    ''' The public install forms take a UInt16 index and, in the _at forms, a UInt16 lindex; the
    ''' underscore forms further down repeat the same parameter lists.
    ''' </summary>
    Sub install_device_at(ByVal device As VDFTypes.Device, ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ''' <summary>
    ''' The _no_padding forms have the same parameters as install_external_device and
    ''' install_external_device_at.
    ''' </summary>
    Sub install_external_device_no_padding(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_external_device_at_no_padding(ByVal device As VDFTypes.Device, ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ''' <summary>
    ''' install_cpd, install_rcd and install_gemcreader share one shape: a Device, a UInt16 index
    ''' and an optional side.
    ''' </summary>
    Sub install_cpd(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_rcd(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_gemcreader(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_external_device(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_external_device_at(ByVal device As VDFTypes.Device, ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub remove_device_at(ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub remove_external_device_at(ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    Sub _install_device(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _install_device_at(ByVal device As VDFTypes.Device, ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _remove_device_at(ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _install_external_device(ByVal device As VDFTypes.Device, ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _remove_all_devices(ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _remove_all_internal_devices(ByVal index As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub install_conductor_extension_at(ByVal device As VDFTypes.BaseShape, ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub remove_conductor_extension_at(ByVal index As UInt16, ByVal lindex As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ''' <summary>
    ''' Takes the db element, the way index, an incomer conductor and a description string; _restore
    ''' takes only the index and side and returns a Boolean.
    ''' </summary>
    Sub _page(ByVal db As ElectricalOMCommon.element, ByVal idx As UInt16, ByVal incomer As VDFTypes.Conductor, ByVal description As String, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Function _restore(ByVal idx As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As Boolean
    Sub _collapse(ByVal idx As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _expand(ByVal idx As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _layout_dependents(ByVal circuit As CircuitOM)
    ''' <summary>
    ''' Three reset forms: one that takes only a side, one that takes a UInt32 index, and a
    ''' _suppress_event variant with the same parameters; a call with no arguments binds to this
    ''' first form.
    ''' </summary>
    Sub _reset_connections(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _reset_connections(ByVal index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _reset_connections_suppress_event(ByVal index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _reset_connections_external_devices(ByVal index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ''' <summary>
    ''' Overloaded with and without a UInt32 idx; the conductor-extension pair below uses a UInt16
    ''' idx instead.
    ''' </summary>
    Sub _layout_dependents_devices(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _layout_dependents_devices(ByVal idx As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _layout_dependents_conductor_extensions(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _layout_dependents_conductor_extensions(ByVal idx As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ''' <summary>
    ''' Counts the ways per side, defaulting to side One.
    ''' </summary>
    Function _number_of_ways(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInt32

    Function _terminal() As gPoint
    Function _reterminal() As gPoint

    ''' <summary>
    ''' Returns a System.Type, not a mirrored object.
    ''' </summary>
    Function _mirror() As Type

    Sub _change_device_label_orientation_at(ByVal _module As UInt32, ByVal _lindex As UInt32, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub _change_external_device_label_orientation_at(ByVal _module As UInt32, ByVal _lindex As UInt32, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

    ''' <summary>
    ''' Each Alt property takes a UInt32 index and a Boolean _indexes_normalized flag;
    ''' _normalize_index below maps a UInt32 index to another UInt32.
    ''' </summary>
    ReadOnly Property AltDevices(ByVal index As UInt32, ByVal _indexes_normalized As Boolean) As VDFTypes.LayoutDependentArrangement
    ReadOnly Property AltExternalDevices(ByVal index As UInt32, ByVal _indexes_normalized As Boolean) As VDFTypes.LayoutDependentArrangement
    ReadOnly Property AltConductorExtensions(ByVal index As UInt32, ByVal _indexes_normalized As Boolean) As VDFTypes.LayoutDependentArrangement

    Function _normalize_index(ByVal _index As UInt32) As UInt32
    Function _resize_for_junction(extent As Double) As Object
    ''' <summary>
    ''' inx is a signed Integer here and comes with an isSpare flag; the result is a list of untyped
    ''' Objects.
    ''' </summary>
    Function getDevicesOfWay(inx As Integer, isSpare As Boolean) As List(Of Object)
    Function getPlaceHolderOfWay(inx As Integer, isSpare As Boolean) As Placeholder
    Function getPlaceHolders() As List(Of VDFTypes.Device)
    Function getSPDs() As List(Of VDFTypes.Device)
    ''' <summary>
    ''' Three phase-label functions, each returning a String.
    ''' </summary>
    Function PhaseLabel_1() As String
    Function PhaseLabel_2() As String
    Function PhaseLabel_3() As String
    ''' <summary>
    ''' A read-only Box, alongside _Box and _Off_Box above.
    ''' </summary>
    ReadOnly Property _insert_box As Box


End Interface
End Namespace
