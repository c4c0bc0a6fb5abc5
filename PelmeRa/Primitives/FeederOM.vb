' Declares what a feeder circuit offers beyond CircuitOM: paging it against a db with an incomer
' Conductor, restoring, collapsing and expanding it by index, laying out its figure and devices,
' and installing, removing and relabelling devices addressed by a module index and a position
' lindex. Most members take a FeederSide that defaults to FeederSide.One, so single-sided callers
' may leave it out. Changes are announced through Repositioned and the Node events. The removal
' members for CPD, RCD, GEMCReader and the special devices hand lindex and label properties back
' ByRef, and the special-device install members take those same two values by value.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Namespace Primitives
Public Interface FeederOM
    Inherits CircuitOM
    Sub ApplyOrientation()
    Sub Page(db As ElectricalOMCommon.db, idx As UInt32, incomer As Conductor, description As String, Optional side As FeederSide = FeederSide.One)
    Sub Restore(idx As UInt32, Optional side As FeederSide = FeederSide.One)
    Sub LayoutDependentFigure(_r As Relative)
    Sub LayoutDependentDevices(Optional side As FeederSide = FeederSide.One)
    ''' <summary>
    ''' Unlike the overload above, this one takes a UInt16 index, narrower than the UInt32 indexes
    ''' used elsewhere, so a larger value needs an explicit conversion first.
    ''' </summary>
    Sub LayoutDependentDevices(idx As UInt16, Optional side As FeederSide = FeederSide.One)
    Sub Collapse(idx As UInt32, Optional side As FeederSide = FeederSide.One)
    Sub Expand(idx As UInt32, Optional side As FeederSide = FeederSide.One)
    Sub InstallContactDeviceFromGroup(device As Device)
    Sub InstallContactDeviceAtFromGroup(device As Device, lindex As UInt32)
    Sub RemoveContactDeviceAtFromGroup(lindex As UInt32)
    Sub InstallDevice(device As Device, index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
    ''' <summary>
    ''' index and lindex form the same pair that ChangeDeviceLabelOrientationAt names _module and
    ''' _lindex.
    ''' </summary>
    Sub InstallDeviceAt(device As Device, index As UInt32, lindex As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
    Sub RemoveDeviceAt(index As UInt32, lindex As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
    Sub RemoveExternalDeviceAt(index As UInt32, lindex As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
    Sub InstallExternalDevice(device As Device, index As UInt32, Optional side As FeederSide = FeederSide.One) 'handle both original and first divided SBB branch
    Sub InstallExternalDeviceAt(device As Device, index As UInt32, lindex As UInt32, Optional side As FeederSide = FeederSide.One) 'handle both original and first divided SBB branch
    Sub InstallCPD(device As Device, index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
    Sub InstallRCD(device As Device, index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
    ''' <summary>
    ''' index is Integer here while the CPD and RCD members use UInt32, so under Option Strict On a
    ''' UInt32 index must be converted explicitly before the call.
    ''' </summary>
    Sub InstallGEMCReader(device As Device, index As Integer, Optional ByVal side As FeederSide = FeederSide.One)
    ''' <summary>
    ''' lindex is ByRef Object, so whatever comes back arrives boxed and the caller must cast it;
    ''' _label_properties may be omitted and is then Nothing.
    ''' </summary>
    Overloads Sub RemoveCPD(index As UInt32, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing) 'added 20.06.2023

    Overloads Sub RemoveRCD(index As UInt32, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
    Overloads Sub RemoveGEMCReader(index As Integer, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
    Function _exact_copy() As FeederOM

    ''' <summary>
    ''' The handler receives the LinearArrangement, the DeviceManager, an Integer index and the
    ''' side, so it can locate the change without querying the feeder.
    ''' </summary>
    Event Repositioned(who As LinearArrangement, feeder As DeviceManager, idx As Integer, side As FeederSide)
    Event NodeAdded(node As TreeNode)
    Event NodeRemoved(node As TreeNode)
    ''' <summary>
    ''' Declared apart from NodeRemoved, so handlers can tell the two kinds of removal apart.
    ''' </summary>
    Event NodeRemovedNoDisposal(node As TreeNode)
    Event NodeRemovedAt(idx As Integer)
    ''' <summary>
    ''' Carries both the position and the node, whereas NodeRemovedAt carries only the position.
    ''' </summary>
    Event NodeInserted(idx As Integer, node As TreeNode)
    Sub _connect_handlers()
    Sub ChangeDeviceLabelOrientationAt(_module As UInt32, _lindex As UInt32, Optional _side As FeederSide = FeederSide.One)
    Sub ChangeExternalDeviceLabelOrientationAt(_module As UInt32, _lindex As UInt32, Optional _side As FeederSide = FeederSide.One)
    Sub MoveDeviceLabelAt(_module As UInt32, _lindex As UInt32, _cursor_pos As gPoint, Optional _side As FeederSide = FeederSide.One)
    Sub MoveExternalDeviceLabelAt(_module As UInt32, _lindex As UInt32, _cursor_pos As gPoint, Optional _side As FeederSide = FeederSide.One)
    Sub CPDHandler()
    Sub HandleSpecialDeviceFour()
    Sub HandleSpecialDeviceOne()
    Sub HandleSpecialDeviceThree()
    Sub HandleSpecialDeviceTwo()
    Sub HideConductor()
    Sub IncomerEarthHandler()
    Sub IncomerConductorHandler(Treenode As ElectricalOMCommon.Tree.TreeNode, index As UInt32, Optional ByRef _label_properties As LabelProperties = Nothing)
    Sub InstallIncomerConductor()
    Sub RemoveIncomerConductor()
    Sub IncomerIsolatorHandler()
    Sub IncomerSCHandler()
    ''' <summary>
    ''' Each incomer handler has a parameterless form and a form given a node and a UInt32 index;
    ''' the isolator's node is typed ElectricalOMCommon.db, while earth and SC take Object.
    ''' </summary>
    Sub IncomerEarthHandler(node As Object, index As UInt32)
    Sub IncomerIsolatorHandler(node As ElectricalOMCommon.db, index As UInt32)
    Sub IncomerSCHandler(node As Object, index As UInt32)
    Sub InstallSpecialDeviceFour(ByVal _device As VDFTypes.Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
    Sub InstallSpecialDeviceOne(ByVal _device As VDFTypes.Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
    Sub InstallSpecialDeviceThree(ByVal _device As VDFTypes.Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
    Sub InstallSpecialDeviceTwo(ByVal _device As VDFTypes.Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
    Sub RemoveSpecialDeviceFour(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
    Sub RemoveSpecialDeviceOne(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
    Sub RemoveSpecialDeviceThree(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
    Sub RemoveSpecialDeviceTwo(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
    Sub ShowConductor()
    ''' <summary>
    ''' Maps a UInt16 way number u on the given side to a gPoint.
    ''' </summary>
    Function Way(ByVal u As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As gPoint
    ReadOnly Property ConductorShown As Boolean
    Property NoInitialLayout As Boolean
End Interface
End Namespace
