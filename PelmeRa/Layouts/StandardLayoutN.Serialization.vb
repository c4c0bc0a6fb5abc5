' Multi-container layout behaviour: copy construction, resetting and removing devices on a
' circuit's ways, and realigning conductor extensions and bridges along a feeder. A circuit's
' phase decides how many consecutive ways it uses: one for Red, White or Blue, two for the
' two-phase pairs and three for Three. The reset and removal helpers therefore repeat their work
' on index+1 and index+2 as needed. Most operations delegate to the Internal object, while Atoms
' is cast to a ContainerN to reach a container by number. The Remove methods rerun the layout
' after changing devices.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Layouts

    ''' <summary>
    '''   1. includes the ability to handle multiple containers, in which case each container would represent a single phase.
    ''' </summary>
    Partial Public MustInherit Class StandardLayoutN(Of SourceType As {Class, FeederOM, New}, ContainerType As {Groups.Container(Of CircuitOM), New}) : Inherits BasicLayout(Of SourceType)


#Region "Serialization And Cloning"

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Copy constructor; the source layout and the initialization method are passed unchanged
        ''' to the base class, which decides how the copy is made.
        ''' </summary>
        Public Sub New(ByVal cp As StandardLayoutN(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region


        ''' <summary>
        ''' Resets the connections of every way the given circuit occupies, starting at index. The
        ''' extra ways are reset with events suppressed, and the first way is reset last with the
        ''' event-raising call, so listeners are notified once and only after all ways are cleared.
        ''' </summary>
        Protected Sub _reset_connections_from_element_index(ByVal index As UInteger, ByVal _circuit As CircuitOM, ByVal _number_container As UInteger)
            ' Single-phase cases fall through with no extra work because such a circuit spans only
            ' the way at index; for example, Three at index 4 also clears ways 5 and 6.
            Select Case _circuit.Phase
                Case ElectricalOMCommon.Elements.Phase.Red
                Case ElectricalOMCommon.Elements.Phase.White
                Case ElectricalOMCommon.Elements.Phase.Blue
                Case ElectricalOMCommon.Elements.Phase.Red_White
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Blue_White
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Red_Blue
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Three
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                    Internal._reset_connections_suppress_event(_number_container, index + 2)
            End Select

            ' Reset after the extra ways so that the one raised event sees the circuit's ways
            ' already cleared.
            Internal._reset_connections(_number_container, index)

        End Sub

        ''' <summary>
        ''' Same reset as the overload above, but it looks up the circuit itself from the container
        ''' numbered _number_container instead of taking it from the caller.
        ''' </summary>
        Protected Sub _reset_connections_from_element_index(ByVal index As UInteger, ByVal _number_container As UInteger)
            Dim _circuit As CircuitOM = Nothing
            Dim _container As ContainerType = Nothing

            With DirectCast(Atoms, Groups.ContainerN(Of CircuitOM, ContainerType))

                ' The container number is a direct index into the ContainerN's list, so it must
                ' refer to a container already added, for example through Initialize.
                _container = ._containers(_number_container)

                ' Finds the circuit that sits on way index at position 0 of the chosen container;
                ' its Phase then decides how many following ways are reset.
                _circuit = Groups.Functions._find_element_from_way(index, 0, _container)

            End With

            Select Case _circuit.Phase
                Case ElectricalOMCommon.Elements.Phase.Red
                Case ElectricalOMCommon.Elements.Phase.White
                Case ElectricalOMCommon.Elements.Phase.Blue
                Case ElectricalOMCommon.Elements.Phase.Red_White
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Blue_White
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Red_Blue
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Three
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                    Internal._reset_connections_suppress_event(_number_container, index + 2)
            End Select

            Internal._reset_connections(_number_container, index)

        End Sub


        ''' <summary>
        ''' Overridable hook so derived layouts can supply their own terminal point for a container;
        ''' the default asks Internal.
        ''' </summary>
        Protected Overridable Function _Terminal(ByVal container_index As UInteger) As MiviTro.Geometry.gPoint
            Return Internal._terminal(container_index)
        End Function

        Protected Overridable Function _Reterminal(ByVal container_index As UInteger) As MiviTro.Geometry.gPoint
            Return Internal._reterminal(container_index)
        End Function

        ''' <summary>
        ''' Adds a new container to Atoms before Internal is initialised, so the internal setup
        ''' already finds that container present.
        ''' </summary>
        Public Overridable Sub Initialize(ByVal T1 As Algo.Relative)
            With DirectCast(Me.Atoms, Groups.ContainerN(Of CircuitOM, ContainerType))
                .AddContainer()
            End With
            Internal.Initialize(T1)
        End Sub

        ''' <summary>
        ''' Handles alignment based on the placement of the cord lying on an equi-potential
        ''' line, which is parallel to the placement of a ways (feeder) line. For the most 
        ''' part this handler will be used in conjunction with the black box and the feeder
        ''' on its right.
        ''' </summary>
        Protected Sub _ways_repositioned(ByVal who As VDFTypes.LinearArrangement, ByVal feeder As DeviceManager, ByVal idx As UInteger, ByVal _container As Groups.BasicContainer(Of CircuitOM))
            ' wl and wm are the feeder's projected components of a unit step, used below as the
            ' feeder direction when ways are compared and extensions are sized.
            With feeder.R
                Dim wl As Double = ._pX(1D) : Dim wm As Double = ._pY(1D)

                ' who._ways is replaced by a fresh array with one slot per way on feeder side One;
                ' only slot idx is filled here.
                Dim m As UInteger = feeder._number_of_ways(VDFTypes.FeederSide.One)
                who._ways = DirectCast(Array.CreateInstance(GetType(gPoint()), m), gPoint()())

                'Obtains receiver index and orientation
                Dim _circuit As CircuitOM = Groups.Functions._find_element_from_way(idx, 0, _container) : If _circuit Is Nothing Then Return

                'Following is being removed because we have to somehow remove all foreign connections
                'and start collectinf them in the following method
                'because method LayoutDependentReceiver automatically adds the ways to the incoming foreign feeder
                feeder._remove_external_device_at(idx, 0, VDFTypes.FeederSide.One)

                ' np is the number of consecutive ways the circuit spans; phases not listed leave
                ' it at zero.
                Dim np As UInteger
                Select Case _circuit.Phase
                    Case ElectricalOMCommon.Elements.Phase.Red
                        np = 1
                    Case ElectricalOMCommon.Elements.Phase.White
                        np = 1
                    Case ElectricalOMCommon.Elements.Phase.Blue
                        np = 1
                    Case ElectricalOMCommon.Elements.Phase.Red_White
                        np = 2
                    Case ElectricalOMCommon.Elements.Phase.Blue_White
                        np = 2
                    Case ElectricalOMCommon.Elements.Phase.Red_Blue
                        np = 2
                    Case ElectricalOMCommon.Elements.Phase.Three
                        np = 3
                End Select

                ' Copies the circuit's np connection points, taken from consecutive entries
                ' starting at idx, into its ways slot.
                who._ways(idx) = DirectCast(Array.CreateInstance(GetType(gPoint), np), gPoint())
                For i As Integer = 0 To np - 1
                    who._ways(idx)(i) = who._connections(idx + i)
                Next

                ' The comparator ranks points by their projection x*|wl| + y*|wm|. When wl+wm is
                ' negative the order is reversed, so the selection below always moves toward the
                ' feeder's direction.
                Dim sum_pos As Func(Of gPoint, gPoint, Integer)
                If (wl + wm) < 0 Then
                    sum_pos = Function(a, b)
                                  If (a.x * Math.Abs(wl) + a.y * Math.Abs(wm)) < (b.x * Math.Abs(wl) + b.y * Math.Abs(wm)) Then
                                      Return 1
                                  ElseIf (a.x * Math.Abs(wl) + a.y * Math.Abs(wm)) = (b.x * Math.Abs(wl) + b.y * Math.Abs(wm)) Then
                                      Return 0
                                  Else
                                      Return -1
                                  End If
                              End Function
                Else
                    sum_pos = Function(a, b)
                                  If (a.x * Math.Abs(wl) + a.y * Math.Abs(wm)) > (b.x * Math.Abs(wl) + b.y * Math.Abs(wm)) Then
                                      Return 1
                                  ElseIf (a.x * Math.Abs(wl) + a.y * Math.Abs(wm)) = (b.x * Math.Abs(wl) + b.y * Math.Abs(wm)) Then
                                      Return 0
                                  Else
                                      Return -1
                                  End If
                              End Function
                End If

                ' rtr_pos becomes the way point furthest along the feeder. For example, with wl=1
                ' and wm=0 and x values 2, 3 and 5, it picks x=5; with wl=-1 it picks x=2.
                Dim rtr_pos As gPoint = who._ways(idx)(0)
                For k As Integer = 1 To who._ways(idx).Length - 1
                    If sum_pos(who._ways(idx)(k), rtr_pos) = 1 Then _
                         rtr_pos = who._ways(idx)(k)
                Next

                'Adjust the extensions appropriately
                Dim l As Double
                Dim _ext As VDFTypes.ConductorExtension
                ' Each way gets an extension that reaches from its own point to the level of
                ' rtr_pos, so all of the circuit's conductors end in line.
                For j As Integer = 0 To who._ways(idx).Length - 1
                    'Remove extensions and put them back 
                    'in order to elliminate possible previous extension if any
                    feeder._remove_conductor_extensions(idx + j, VDFTypes.FeederSide.One)
                    With who._ways(idx)(j)
                        ' The distance is measured along the feeder direction only; with wl=1 and
                        ' wm=0 and x values 2, 3 and 5 against rtr_pos at x=5, l is 3, 2 and 0
                        ' before the 0.15 is added.
                        l = Math.Abs(wl * (.x - rtr_pos.x)) + Math.Abs(wm * (.y - rtr_pos.y))
                        l += 0.15 'We add this distance because of the black box size being 0.30 m

                        ' The extension is figured for the layout and its connection point is set
                        ' to a new point built from the way point before it is installed at way
                        ' idx+j.
                        _ext = New VDFTypes.ConductorExtension(l)
                        feeder._layout_dependents_figure(_ext, VDFTypes.FeederSide.One)
                        feeder._extension_connection(idx + j, New gPoint(who._ways(idx)(j)), VDFTypes.FeederSide.One)

                        feeder.install_conductor_extension(_ext, idx + j, VDFTypes.FeederSide.One)
                    End With
                Next

                'Place the cord(s)
                l = 0
                Dim _v As gPoint = Nothing, _pos As gPoint = Nothing
                ' _midpoint fills _v and _pos from the circuit's way points; _pos places the cord
                ' and _v gives the bridge length below.
                _midpoint(_v, _pos, who._ways(idx))

                'Eventually adjust for a bridge
                If wl = 0 Then
                    'vertical feeder is meat -> adjust for the y value
                    feeder._external_device_connection(idx, New gPoint(_pos.x, rtr_pos.y + ._pY(0.15D)), VDFTypes.FeederSide.One)
                    ' With wl zero the feeder runs vertically, so the cord is set 0.15 along y
                    ' beyond rtr_pos and the bridge spans the x extent of _v.
                    l = Math.Abs(_v.x)
                Else
                    'horizontal feede is meat -> adjust for the x value
                    feeder._external_device_connection(idx, New gPoint(rtr_pos.x + ._pX(0.15D), _pos.y, 0), VDFTypes.FeederSide.One)
                    ' Otherwise the cord is set 0.15 along x beyond rtr_pos, and the bridge length
                    ' comes from the y extent of _v.
                    l = Math.Abs(_v.y)
                End If

                ' A zero span needs no bridge, so the method ends with only the cord placed.
                If l = 0 Then Return

                ' The bridge is figured for the layout and then installed as the external device
                ' at way idx, position 0, replacing the device removed earlier.
                Dim br As New VDFTypes.Bridge(l)
                feeder._layout_dependents_figure(br, VDFTypes.FeederSide.One)
                feeder._install_external_device_at(br, idx, 0, VDFTypes.FeederSide.One)

            End With

        End Sub

        ''' <summary>
        ''' Removes a CPD at the given container, way and lindex position, then resets the way's
        ''' external-device connections before the layout is rerun.
        ''' </summary>
        Public Overridable Sub RemoveCPD(ByVal container_index As UInteger, ByVal index As UInteger, ByVal lindex As UInteger, ByRef _label_properties As VDFTypes.LabelProperties)
            Internal._remove_cpd(container_index, index, lindex)
            ' Connections are reset before the layout runs, so the new layout is computed without
            ' the removed device's links.
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub

        ''' <summary>
        ''' Same sequence as RemoveCPD, but it removes an RCD.
        ''' </summary>
        Public Overridable Sub RemoveRCD(ByVal container_index As UInteger, ByVal index As UInteger, ByVal lindex As UInteger, ByRef _label_properties As VDFTypes.LabelProperties)
            Internal._remove_rcd(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub

        ''' <summary>
        ''' Clears all devices on way index and on any further ways the circuit spans. The phase is
        ''' taken from ph rather than looked up from the circuit, so it must match the circuit at
        ''' index.
        ''' </summary>
        Public Overloads Sub RemoveAllDevices(ByVal container_index As UInteger, ByVal index As UInteger, ByVal ph As ElectricalOMCommon.Elements.Phase)

            Internal._remove_all_devices(container_index, index)

            ' Single-phase values remove nothing more; the two-phase pairs also clear index+1, and
            ' Three also clears index+1 and index+2.
            Select Case ph
                Case ElectricalOMCommon.Elements.Phase.Red
                Case ElectricalOMCommon.Elements.Phase.White
                Case ElectricalOMCommon.Elements.Phase.Blue
                Case ElectricalOMCommon.Elements.Phase.Red_White
                    Internal._remove_all_devices(container_index, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Blue_White
                    Internal._remove_all_devices(container_index, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Red_Blue
                    Internal._remove_all_devices(container_index, index + 1)
                Case ElectricalOMCommon.Elements.Phase.Three
                    Internal._remove_all_devices(container_index, index + 1)
                    Internal._remove_all_devices(container_index, index + 2)
            End Select
        End Sub

        ''' <summary>
        ''' Delegates to Internal, always passing 0 as the second argument.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(ByVal _r As Algo.Relative)
            Internal._layout_dependent_receiver(_r, 0)
        End Sub

    End Class

End Namespace
