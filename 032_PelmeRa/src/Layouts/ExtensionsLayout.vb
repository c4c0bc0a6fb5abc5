Namespace Layouts
    ''' <summary>
    ''' Motor starter board whose feeder type is a motor starter. Each circuit is tied to the feeder
    ''' through a bridge device on the way it occupies.
    ''' </summary>
    <Serializable()> Public Class MotorStarter(Of ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.MotorStarter, VDFTypes.PolyLine), ContainerType)

        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)

        End Sub

        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(cp As MotorStarter(Of ContainerType))
            MyBase.New(cp)

        End Sub

        Public Sub New(cp As MotorStarter(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            ' Only the source-kind constructors mark the board as an acting extension. The copy
            ' and deserialization constructors leave the flag as the base sets it.
            __acting_extension = True
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            __acting_extension = True
        End Sub

        ''' <summary>
        ''' Empty override: the base handling of way visibility never runs for motor starters.
        ''' </summary>
        Public Overrides Sub _way_visibility_handler()

        End Sub

        ''' <summary>
        ''' Rebuilds the way points for the circuit at _index. It then replaces that way's bridge on
        ''' the feeder and leaves the way collapsed or expanded as it found it.
        ''' </summary>
        Protected Overrides Sub _ways_repositioned(_r As Algo.Relative, who As VDFTypes.LinearArrangement, feeder As Primitives.DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Dim _ep As New List(Of MiviTro.Geometry.gPoint), _ephases As Object, _collapsed As Boolean
            Dim _pol As MiviTro.Geometry.gPoint, _servant As MiviTro.Geometry.gPoint, total_phases As UInteger, _total As Double, lateral, parallel As Double
            Dim bridge As VDFTypes.Bridge


            ' Unit projections of the orientation. A zero lateral part selects the x-based branch
            ' below.
            lateral = _r.ProjectX(1)
            parallel = _r.ProjectY(1)

            Dim ways = feeder._number_of_ways
            Dim _found_index As UInteger = _index

            ' The way table is replaced on every call, one slot per feeder way (0 to ways - 1).
            ' Ways other than _index are empty afterwards, even when no element is found.
            who._ways = New MiviTro.Geometry.gPoint(ways - 1)() {}

            ' Looks in this board's own circuits first, and only then in all switchboards.
            Dim element As Primitives.CircuitOM = Groups.Functions._find_element_from_way(_index, _index_offset, Me.Atoms)

            If element Is Nothing Then
                ' Restores the caller's way index so the second search starts from the same way as
                ' the first.
                _index = _found_index
                element = Groups.Functions._find_element_from_way(_index, _index_offset, Me.AllSwitchboards)
            End If

            If Not element Is Nothing Then
                ' Phase indexes used by this circuit. They are expected in ascending order,
                ' because the last one sizes the array below.
                _ephases = _phase_indexes(element.Phase)
                ' The return value decides whether the way is collapsed again at the end.
                ' Expansion has to happen before connecting the bridge.
                _collapsed = feeder._expand_if_necessary(_index, side)
                ' One slot per phase up to the highest used one. For example, phases {0, 2} give 3
                ' slots, and slot 1 stays Nothing.
                total_phases = _ephases(_ephases.Length - 1) + 1
                who._ways(_index) = New MiviTro.Geometry.gPoint(total_phases - 1) {}

                For Each item In _ephases
                    ' The connections of one way sit consecutively from the way index. For
                    ' example, way 4 with phase 2 reads connection 6.
                    who._ways(_index)(item) = who._connections(_index + item)
                Next

                For Each _in In _ephases
                    _ep.Add(who._ways(_index)(_in))
                Next

                ' _pol is computed from only the used phase points and becomes the feeder's
                ' external connection point.
                _midpoint(_servant, _pol, _ep.ToArray)

                ' Drops the bridge from an earlier layout of this way before attaching a new one.
                feeder._remove_bridge(_index, side)
                If lateral = 0 Then
                    feeder._external_device_connection(_index, New MiviTro.Geometry.gPoint(_pol.x, _pol.y), side)
                    _total = Math.Abs(_servant.x)
                Else
                    feeder._external_device_connection(_index, New MiviTro.Geometry.gPoint(_pol.x, _pol.y, 0), side)
                    _total = Math.Abs(_servant.y)
                End If

                bridge = New VDFTypes.Bridge(0.000001)
                ' The bridge is laid out for the current orientation before it is installed.
                bridge._layout_dependents_figure(_r)
                feeder._install_external_device_at(bridge, _index, , side)

                ' Collapses only if the way was collapsed before this method expanded it.
                If _collapsed Then
                    feeder._collapse_if_necessary(_index, side)
                End If
            End If

        End Sub

        Public Overrides Function clone() As Primitives.ExposedOM
            Return New MotorStarter(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New MotorStarter(Of ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

        ''' <summary>
        ''' Post-add calculations run only for boards inside a busbar trunking section, and never
        ''' while copying.
        ''' </summary>
        Public Overrides Sub _AddNode(node As ElectricalOMCommon.Tree.TreeNode)
            MyBase._AddNode(node)
            If Not copying Then
                If TypeOf Group Is Primitives.BusBarTrunkingSectionOM Then _post_add_calculations(node)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Single-phase variant backed by a plain circuit container.
    ''' </summary>
    <Serializable()> Public Class _1PhMotorStarter
        Inherits MotorStarter(Of Groups.Container(Of Primitives.CircuitOM))

        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhMotorStarter, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class

    ''' <summary>
    ''' Three-phase variant backed by a three-way container.
    ''' </summary>
    <Serializable()> Public Class _3PhMotorStarter
        Inherits MotorStarter(Of Groups.WaysContainerST3(Of Primitives.CircuitOM))

        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhMotorStarter, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class

    ''' <summary>
    ''' Busbar trunking system that lays out its circuits in a list of containers.
    ''' </summary>
    <Serializable()> Public Class BusBarTSystem(Of ContainerType As {Groups.Container(Of Primitives.CircuitOM), New})
        Inherits Layouts.SourceToGroupN(Of Elements.BasicFeeder(Of VDFTypes.BusBarSystem, VDFTypes.PolyLine), ContainerType)

        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(cp As BusBarTSystem(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub

        ''' <summary>
        ''' Adds a container at the front when extending before, and otherwise at the end. The
        ''' container order then matches the side that Internal.Extend grows.
        ''' </summary>
        Public Overridable Sub Extend(ByVal before As Boolean, ByVal _dyn_alt As Boolean, ByVal _rel_alt As Boolean)
            Dim _cont As Groups.ContainerN(Of Primitives.CircuitOM, ContainerType) = Me.Atoms

            If before Then
                _cont.AddContainer(0)
            Else
                _cont.AddContainer()
            End If

            Internal.Extend(before, _dyn_alt, _rel_alt)

        End Sub

    End Class

    <Serializable()> Public Class _1PhBusBarTSystem
        Inherits BusBarTSystem(Of Groups.Container(Of Primitives.CircuitOM))
        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

        Public Sub New(cp As _1PhBusBarTSystem, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class

    <Serializable()> Public Class _3PhBusBarTSystem
        Inherits BusBarTSystem(Of Groups.WaysContainerST3(Of Primitives.CircuitOM))
        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

        Public Sub New(cp As _3PhBusBarTSystem, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class

    ''' <summary>
    ''' Busbar with a feeder pair. The container must also be a container pair.
    ''' </summary>
    <Serializable()> Public Class BusBar(Of ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM),
                                                              Groups._ContainerPair, New})
        Inherits Layouts.ExtendedSourceToGroupPair(Of Elements.BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine),
                                                       ContainerType)

        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As BusBar(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class


    ''' <summary>
    ''' Single-phase busbar backed by a plain container pair.
    ''' </summary>
    <Serializable()> Public Class _1PhBusBar
        Inherits BusBar(Of Groups.ContainerPair(Of Primitives.CircuitOM))
        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhBusBar, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class


    ''' <summary>
    ''' Three-phase busbar backed by a ways container pair.
    ''' </summary>
    <Serializable()> Public Class _3PhBusBar
        Inherits BusBar(Of Groups.WaysContainerPair(Of Primitives.CircuitOM))
        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhBusBar, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class

End Namespace
