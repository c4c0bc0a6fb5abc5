' Part of a generic layout whose Atoms hold several circuit containers fed by one source. The
' editing calls (Page, RemoveDeviceAt, RemoveExternalDeviceAt) take a container index and a way
' index, hand the change to Internal, reset the affected connections where needed, and then rerun
' the whole layout with _RunLayout(True). Terminal and Reterminal ignore their arguments and
' report the points of the container chosen by Receiver. Event handlers are connected only from
' the deserialization callback, once the object graph is complete.
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Render.IBlocks
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports PelmeRa.My_Number
Imports PelmeRa.Groups
Imports PelmeRa.TreeManagment.Functions
Imports PelmeRa.Elements

Namespace Layouts
    ''' <summary>
    ''' Layout over several circuit containers fed by one feeder. Atoms must be a ContainerN(Of
    ''' CircuitOM, ContainerType), because every cast below depends on it.
    ''' </summary>
    
    Partial Public MustInherit Class StandardLayoutN(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New}, ContainerType As {Container(Of CircuitOM), New})
        Inherits BasicLayout(Of SourceType)


#Region "New Constructor"

        ''' <summary>
        ''' Runs before the OnDeserialized callback below, and that callback is where handlers get
        ''' connected.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo,
                       ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub


#Region "Events"


        ''' <summary>
        ''' Handlers are attached only after the whole object graph is deserialized, when Atoms and
        ''' _source are available.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(ByVal context As System.Runtime.Serialization.StreamingContext)

            _connect_handlers()

        End Sub


        ''' <summary>
        ''' Builds a new delegate bound to this instance's Resize on each call. Delegates with the
        ''' same target and method compare equal, so a separately built one can still be passed to
        ''' RemoveHandler.
        ''' </summary>
        Private Function _resized_lambda() As BasicContainer(Of CircuitOM).ResizedEventHandler
            Return New BasicContainer(Of CircuitOM).ResizedEventHandler(AddressOf Resize)
        End Function


#End Region


#End Region


        ''' <summary>
        ''' Selects the container whose points Terminal and Reterminal return; those two read the
        ''' backing field directly rather than this property.
        ''' </summary>
        Protected Property Receiver() As UInt32
            Get
                Return _index_receiver
            End Get
            Set(ByVal value As UInt32)
                _index_receiver = value
            End Set
        End Property


#Region "Layout Utilities"



        ''' <summary>
        ''' Takes the way index first but forwards the container number first, so mind the order
        ''' when calling Internal directly.
        ''' </summary>
        Protected Sub _reset_connections_external_devices(ByVal index As UInt32, ByVal _number_container As UInt32)

            Internal._reset_connections_external_devices(_number_container, index)

        End Sub

        ''' <summary>
        ''' The source and index arguments are ignored. The terminal always comes from the Receiver
        ''' container.
        ''' </summary>
        Public Overrides Function Terminal(Optional ByVal source As Primitives.LayoutOM = Nothing,
                                           Optional ByRef index As UInt32 = 0) As gPoint

            Return _Terminal(Me._index_receiver)

        End Function


        Public Overrides Function Reterminal(Optional ByVal source As Primitives.LayoutOM = Nothing,
                                             Optional ByRef index As UInt32 = 0) As gPoint

            Return _Reterminal(Me._index_receiver)

        End Function

        Public Overridable Overloads Sub Page(ByVal container_index As UInt32,
                                              ByVal index As UInt32,
                                              ByVal circuit As CircuitOM,
                                              Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            Dim container As ContainerN(Of CircuitOM, ContainerType) = CType(Atoms, ContainerN(Of CircuitOM, ContainerType))

            ' The element stored at index must be an ElectricalOMCommon.element, or the DirectCast
            ' throws. Its tree-node description becomes the page label.
            Internal._page(container_index,
                                   index,
                                   circuit.Incomer,
                                   DirectCast(container._containers(container_index).ActualStore(index), ElectricalOMCommon.element).TreeNode.getDescriptionForSchematic)


            ' The page change is laid out at once; unlike the removals below, no connections are
            ' reset first.
            _RunLayout(True)


        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal container_index As UInt32,
                                                        ByVal index As UInt32,
                                                        ByVal lindex As UInt32)

            Internal._remove_device_at(container_index, index, lindex)
            ' The two-argument overload looks up the circuit at this way and resets one, two or
            ' three consecutive indexes according to its phase, so a circuit must still sit at
            ' index after the device is removed.
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal container_index As UInt32,
                                                                ByVal index As UInt32,
                                                                ByVal lindex As UInt32)

            Internal._remove_external_device_at(container_index, index, lindex)
            ' Only the external device connections are reset here; element connections stay as
            ' they are.
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        ''' <summary>
        ''' Overridable hook; by default it lays out the dependent devices of one container through
        ''' Internal.
        ''' </summary>
        Protected Overridable Sub _LayoutDependentDevices(ByVal container_index As UInt32)
            Internal._layout_dependents_devices(container_index)
        End Sub


#End Region

    End Class

End Namespace
