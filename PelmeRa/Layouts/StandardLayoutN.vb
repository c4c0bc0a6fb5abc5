' Edits a feeder's schematic layout. Each public operation hands the structural change to
' Internal, then refreshes the affected connections, then either runs a full layout, marks the
' layout modified, or raises a request for layout. _connect_handlers subscribes to events so that
' resizing, adding or removing atoms and repositioning the source keep the schematic in step. It
' must be paired with _disconnect_handlers on the same instance, because each extra connect adds
' another subscription to every event.
Option Explicit On
Option Infer Off
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    ''' <summary>
    ''' Defines an abstract schematic layout, in which the inflection points are search automatically. Therefore, compared with StandardSchematicLayout(Of SourceType), this object is not capable of interacting with the ways, since they are not explicitly mentioned when laying out this object.
    ''' </summary>
    <Serializable()> _
    Partial Public MustInherit Class StandardLayoutN(Of SourceType As {Class, New, Primitives.FeederOM}, ContainerType As {New, Container(Of CircuitOM)})
        Inherits BasicLayout(Of SourceType)


        ''' <summary>
        ''' Writes nothing beyond the base class data, so any field added to this class is not
        ''' serialized unless it is written here.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Passes the document straight to the base class and sets up no state of its own.
        ''' </summary>
        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
        End Sub
        ''' <summary>
        ''' Copy constructor that copies only what the base copy constructor copies.
        ''' </summary>
        Public Sub New(ByVal cp As StandardLayoutN(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub
        ''' <summary>
        ''' Calls the base first and then adds four subscriptions: resizing atoms triggers Resize,
        ''' and adding or removing atoms resets connections.
        ''' </summary>
        Public Overridable Sub _connect_handlers()
            MyBase._connect_handlers()
            AddHandler Me.Atoms.Resized, AddressOf Resize
            AddHandler Me.Atoms.Added, AddressOf Me.ResetConnectionsHandler
            AddHandler Me.Atoms.Removed, AddressOf Me.ResetConnectionsHandler
            ' The source is cast to FeederOM to reach its Repositioned event.
            AddHandler CType(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub
        ''' <summary>
        ''' AddressOf builds delegates equal to those added in _connect_handlers, so each
        ''' RemoveHandler detaches the matching subscription.
        ''' </summary>
        Public Overridable Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler Me.Atoms.Resized, AddressOf Resize
            RemoveHandler Me.Atoms.Added, AddressOf Me.ResetConnectionsHandler
            RemoveHandler Me.Atoms.Removed, AddressOf Me.ResetConnectionsHandler
            RemoveHandler CType(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub

        Friend _index_receiver As UInteger = 0
        ''' <summary>
        ''' Pages the circuit at the given container and element position. The page text is the
        ''' schematic description of the tree node held in that container's store at index. It ends
        ''' with AfterModification instead of a layout run, so the caller must request layout.
        ''' </summary>
        Public Overridable Sub PageNoLayout(ByVal container_index As UInteger,
                                      ByVal index As UInteger,
                                      ByVal circuit As CircuitOM,
                                      Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' Atoms is viewed as a ContainerN to reach its inner containers by index.
            Dim _container As ContainerN(Of CircuitOM, ContainerType) = Me.Atoms
            Internal._page(container_index,
                           index,
                           circuit.Incomer(),
                           CType(_container._containers(container_index).ActualStore(index).TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic(False, False))
            Me.AfterModification()

        End Sub
        ''' <summary>
        ''' Restores the element, rebuilds connections from that element onward, then runs a full
        ''' layout.
        ''' </summary>
        Public Overridable Overloads Sub Restore(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._restore(container_index, index)
            ' The helper takes the element index first and the container index second, the reverse
            ' of this method's parameters.
            _reset_connections_from_element_index(index, container_index)

            _RunLayout(True)

        End Sub
        ''' <summary>
        ''' Collapses the element and re-lays out its dependent devices before a full layout. Unlike
        ''' Restore and Expand, it does not reset connections.
        ''' </summary>
        Public Overridable Sub Collapse(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._collapse(container_index, index)
            Internal._layout_dependents_devices(container_index, index)

            _RunLayout(True)
        End Sub
        ''' <summary>
        ''' Does the same as Collapse but only marks the layout as modified, leaving the layout run
        ''' to the caller.
        ''' </summary>
        Public Overridable Sub CollapseNoLayout(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._collapse(container_index, index)
            Internal._layout_dependents_devices(container_index, index)

            Me.AfterModification()
        End Sub
        ''' <summary>
        ''' Expands the element, rebuilds connections from it onward, then runs a full layout.
        ''' </summary>
        Public Overridable Sub Expand(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._expand(container_index, index)
            _reset_connections_from_element_index(index, container_index)


            _RunLayout(True)
        End Sub

        ''' <summary>
        ''' Contact-device edits call Update and then raise a need-layout request, so the layout
        ''' runs wherever that request is handled rather than inside this call.
        ''' </summary>
        Public Sub InstallContactDevice(ByVal number_container As UInteger,
                                        ByVal device As VDFTypes.Device)

            Internal._install_my_contact_device(number_container, device)
            Me.Update()

            Me.RaiseNeedLayout()

        End Sub
        ''' <summary>
        ''' lindex selects the position within the container's contact devices.
        ''' </summary>
        Public Sub InstallContactDeviceAt(ByVal number_container As UInteger,
                                          ByVal device As VDFTypes.Device,
                                          ByVal lindex As UInteger)
            Internal._install_my_contact_device_at(number_container, device, lindex)
            Me.Update()
            Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Removes the contact device at lindex, then updates and requests layout the same way as
        ''' the install methods.
        ''' </summary>
        Public Sub RemoveContactDeviceAt(ByVal number_container As UInteger,
                                             ByVal lindex As UInteger)
            Internal._remove_my_contact_device_at(number_container, lindex)
            Me.Update()
            Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Internal devices reset connections from the element index, while the external, CPD and
        ''' RCD variants below reset only the external-device connections.
        ''' </summary>
        Public Overridable Sub InstallDevice(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger)
            Internal._install_device(container_index, device, index)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)
        End Sub
        ''' <summary>
        ''' Installs an external device on the element and rebuilds the external-device connections
        ''' before the layout.
        ''' </summary>
        Public Overridable Sub InstallExternalDevice(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger)
            Internal._install_external_device(container_index, device, index)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)
        End Sub
        ''' <summary>
        ''' Installs a CPD and follows the same reset-then-layout sequence as the other external
        ''' devices.
        ''' </summary>
        Public Overridable Sub InstallCPD(ByVal container_index As UInteger,
                                    ByVal device As VDFTypes.Device,
                                    ByVal index As UInteger)
            Internal._install_cpd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub
        ''' <summary>
        ''' Installs an RCD and follows the same reset-then-layout sequence as the other external
        ''' devices.
        ''' </summary>
        Public Overridable Sub InstallRCD(ByVal container_index As UInteger,
                                    ByVal device As VDFTypes.Device,
                                    ByVal index As UInteger)
            Internal._install_rcd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)
        End Sub
        ''' <summary>
        ''' Takes Integer indexes where the other install methods take UInteger, and passes them to
        ''' the same Internal routines.
        ''' </summary>
        Public Overridable Sub InstallGEMCReader(ByVal container_index As Integer,
                                    ByVal device As VDFTypes.Device,
                                    ByVal index As Integer)
            Internal._install_rcd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)
        End Sub


        ''' <summary>
        ''' lindex places the device at a given position within the element's device list instead of
        ''' appending it.
        ''' </summary>
        Public Overridable Sub InstallDeviceAt(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger,
                                            ByVal lindex As UInteger)
            Internal._install_device_at(container_index, device, index, lindex)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)
        End Sub
        ''' <summary>
        ''' Inserts an external device at position lindex, then resets external-device connections
        ''' and runs the layout.
        ''' </summary>
        Public Overridable Sub InstallExternalDeviceAt(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger,
                                            ByVal lindex As UInteger)
            Internal._install_external_device_at(container_index, device, index, lindex)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)

        End Sub
        ''' <summary>
        ''' Removes the reader at lindex on the element, then resets external-device connections and
        ''' runs a full layout.
        ''' </summary>
        Public Overridable Sub RemoveGEMCReader(ByVal container_index As Integer,
                                     ByVal index As Integer,
                                     ByVal lindex As Integer,
                                     ByRef _label_properties As LabelProperties)
            Internal._remove_gemcreader(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub


        ''' <summary>
        ''' Called by the base layout. It uses the parameterless Internal overload, which is not
        ''' limited to one container and element as in Collapse.
        ''' </summary>
        Protected Overrides Sub LayoutDependentDevices()
            Internal._layout_dependents_devices()

        End Sub
    End Class
End Namespace
