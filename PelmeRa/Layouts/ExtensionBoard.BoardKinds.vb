' Defines the concrete board kinds: extension boards, floating loads, transformers and motor
' starters. Each is a generic class over a circuit container type, with 1-phase and 3-phase
' subclasses that pick the container (Container, ContainerST1 or WaysContainerST3). Most members
' only forward constructors and serialization to the base classes. clone passes only Me to a copy
' constructor, while clone_no_children passes InitializationMethod.Normal. ExtensionBoard adds
' copying of the acting-extension flag, presentation-mode visibility and allocation of switchboard
' positions. MotorStarter marks new instances as acting extensions and joins the phase conductors
' at a way into one bridged external device connection.
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry

Namespace Layouts
                Partial Public Class ExtensionBoard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of PelmeRa.VDFTypes.ExtensionBoard, PolyLine), ContainerType)
        Implements StandardExtensionBoardOM

        ''' <summary>
        ''' Adds no entries of its own, so the serialized state is exactly what the base class
        ''' writes.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Copy constructor used by clone_no_children and by undo handling; the initialization
        ''' method decides whether the acting-extension flag is carried over from cp.
        ''' </summary>
        Public Sub New(ByVal cp As ExtensionBoard(Of ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)

            ' In ForUndo copies the flag is not taken from cp, so it keeps whatever value the base
            ' constructor left.
            If _initialization_method <> PelmeRa.Elements.InitializationMethod.ForUndo Then
                ' The copy acts as an extension only if the source did and the global import-speed
                ' switch is off. For example, a source with True while SkipExtensionForImportSpeed
                ' is True yields False.
                Me.__acting_extension = cp._acting_extension And Not ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
            End If
        End Sub
        ''' <summary>
        ''' Passes only Me, so it uses the one-argument copy constructor rather than the one taking
        ''' an initialization method.
        ''' </summary>
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New ExtensionBoard(Of ContainerType)(Me)
        End Function
        ''' <summary>
        ''' Goes through the two-argument copy constructor with Normal, which means the
        ''' acting-extension flag is copied from this board.
        ''' </summary>
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New ExtensionBoard(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
        ''' <summary>
        ''' Exposes the base visibility handler through StandardExtensionBoardOM. Calling it via
        ''' MyBase runs the base implementation even if a derived class overrides
        ''' _way_visibility_handler.
        ''' </summary>
        Public Overridable Sub _force_way_visibility_handler() Implements Primitives.StandardExtensionBoardOM._force_way_visibility_handler
            MyBase._way_visibility_handler()
        End Sub
        ''' <summary>
        ''' Delegates to the base helper, which works out the index from the node and its parent.
        ''' </summary>
        Public Overrides Function _find_real_index_from_node_index(ByVal node As ElectricalOMCommon.Tree.TreeNode, ByVal parent As ElectricalOMCommon.Tree.TreeNode) As UInteger
            Return MyBase._find_real_index_from_node_index_internal(node, parent)
        End Function
        ''' <summary>
        ''' Forwards to the base helper; any changes it makes to the ByRef _single_phase and _phase
        ''' flow back to the caller together with the returned object.
        ''' </summary>
        Protected Overrides Function _shift_phase(ByVal _circuit As PelmeRa.Primitives.CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As ElectricalOMCommon.Elements.Phase) As Object
            Return MyBase._shift_phase_internal(_circuit, _single_phase, _phase)
        End Function
        ''' <summary>
        ''' A board is shown in presentation mode exactly when it has groups; a board without groups
        ''' stays hidden.
        ''' </summary>
        Public Overrides Function _should_appear_in_presentation_mode() As Boolean
            If _has_groups() = False Then Return False
            Return True
        End Function
        ''' <summary>
        ''' Looks for a free way index that fits the switchboard's phase. If none is found, the ways
        ''' are grown on the side derived from the switchboard and the search runs once more. The
        ''' caller reads the result from the ByRef _index.
        ''' </summary>
        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, ByVal _switchboard As SwitchBoardOM)
            Dim _ret As Boolean = _find_available_index(_index, _switchboard.Phase)

            If _ret = False Then
                ' Growing the ways before the second search is what lets a full board still place
                ' the switchboard. Without it, _index would keep whatever the failed search left.
                Me._increase_ways_value_normally(_switchboard, _side_from_switchboard(_switchboard))
                _find_available_index(_index, _switchboard.Phase)
            End If
        End Sub
    End Class


    Partial Public Class _1PhExtensionBoard
        Inherits ExtensionBoard(Of Container(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Builds a 1-phase extension board whose ways are held in a plain Container of circuits.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        ''' <summary>
        ''' Copy constructor that accepts only this subtype; the acting-extension handling comes
        ''' from ExtensionBoard.
        ''' </summary>
        Public Sub New(ByVal cp As _1PhExtensionBoard, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    
    Partial Public Class _3PhExtensionBoard
        Inherits ExtensionBoard(Of WaysContainerST3(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Builds a 3-phase extension board whose ways are held in WaysContainerST3, the same
        ''' container the other 3-phase kinds use.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhExtensionBoard, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class

    
    Partial Public Class _1PhFloadingLoad
        Inherits FloadingLoad(Of Container(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' 1-phase FloadingLoad over a plain Container, built on the FloadingLoad generic defined
        ''' below.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhFloadingLoad, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    
    Partial Public Class _3PhFloadingLoad
        Inherits FloadingLoad(Of WaysContainerST3(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' 3-phase FloadingLoad over WaysContainerST3.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhFloadingLoad, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class FloadingLoad(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of PelmeRa.VDFTypes.FloatingLoad, PolyLine), ContainerType)
        ''' <summary>
        ''' Shares its feeder type, VDFTypes.FloatingLoad, with the FloatingLoad class further down,
        ''' but it does not implement FloatingLoadOM.
        ''' </summary>
        Public Sub New(ByVal cp As FloadingLoad(Of ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New FloadingLoad(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New FloadingLoad(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
    End Class
    
    Partial Public Class _1PhTransformer
        Inherits Transformer(Of Container(Of CircuitOM))

        ''' <summary>
        ''' 1-phase Transformer over a plain Container; it adds nothing beyond forwarding to
        ''' Transformer.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhTransformer, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class

    Partial Public Class _3PhTransformer
        Inherits Transformer(Of WaysContainerST3(Of CircuitOM))

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhTransformer, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


    End Class
        Partial Public Class Transformer(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of PelmeRa.VDFTypes.Transformer, PolyLine), ContainerType)
        ''' <summary>
        ''' Single-argument copy constructor, used by clone.
        ''' </summary>
        Public Sub New(ByVal cp As Transformer(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As Transformer(Of ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New Transformer(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New Transformer(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
    End Class

        Partial Public Class TransformerB(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionSwitchboard(Of BasicFeeder(Of PelmeRa.VDFTypes.TransformerB, PolyLine), ContainerType)
        ''' <summary>
        ''' Unlike the other kinds, TransformerB derives from BaseExtensionSwitchboard, so it gets
        ''' switchboard behaviour rather than extension-board behaviour.
        ''' </summary>
        Public Sub New(ByVal cp As TransformerB(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As TransformerB(Of ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New TransformerB(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New TransformerB(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
    End Class
        Partial Public Class _3PhTransformerB
        Inherits TransformerB(Of WaysContainerST3(Of CircuitOM))
        Public Sub New(ByVal cp As _3PhTransformerB)
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As _3PhTransformerB, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        ''' <summary>
        ''' Overridden here so that copies keep the concrete 3-phase type instead of the generic
        ''' TransformerB.
        ''' </summary>
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New _3PhTransformerB(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New _3PhTransformerB(Me, InitializationMethod.Normal)
        End Function

    End Class
        Partial Public Class _1PhTransformerB
        Inherits TransformerB(Of ContainerST1(Of CircuitOM))
        Public Sub New(ByVal cp As _1PhTransformerB)
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As _1PhTransformerB, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            ' As in the 3-phase class, the copy keeps the concrete _1PhTransformerB type.
            Return New _1PhTransformerB(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New _1PhTransformerB(Me, InitializationMethod.Normal)
        End Function
    End Class
       Partial Public Class FloatingLoad(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of PelmeRa.VDFTypes.FloatingLoad, PolyLine), ContainerType)
        Implements PelmeRa.Primitives.FloatingLoadOM

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Implements FloatingLoadOM in addition to the base extension-board behaviour; its
        ''' constructors only forward to the base.
        ''' </summary>
        Public Sub New(ByVal cp As FloatingLoad(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As FloatingLoad(Of ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New FloatingLoad(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New FloatingLoad(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
    End Class

    
    Partial Public Class _3PhFloatingLoad
        Inherits FloatingLoad(Of WaysContainerST3(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal cp As _3PhFloatingLoad)
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As _3PhFloatingLoad, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            ' Returns the concrete 3-phase type, so clones stay _3PhFloatingLoad.
            Return New _3PhFloatingLoad(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New _3PhFloatingLoad(Me, InitializationMethod.Normal)
        End Function

    End Class
    
    Partial Public Class _1PhFloatingLoad
        Inherits FloatingLoad(Of ContainerST1(Of CircuitOM))
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal cp As _1PhFloatingLoad)
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As _1PhFloatingLoad, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            ' Returns the concrete 1-phase type, which uses ContainerST1 rather than plain
            ' Container.
            Return New _1PhFloatingLoad(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New _1PhFloatingLoad(Me, InitializationMethod.Normal)
        End Function

    End Class

    
    Partial Public Class MotorStarter(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of PelmeRa.VDFTypes.MotorStarter, PolyLine), ContainerType)
        ''' <summary>
        ''' Copy constructors do not set the flag here; any copying of acting-extension state is
        ''' left to the base.
        ''' </summary>
        Public Sub New(ByVal cp As MotorStarter(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As MotorStarter(Of ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            ' Every motor starter created from a source kind starts out as an acting extension,
            ' unlike extension boards, which take the flag from their source.
            __acting_extension = True

        End Sub
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            __acting_extension = True
        End Sub
        ''' <summary>
        ''' Rebuilds how the element at way _index connects to the feeder. It copies that element's
        ''' phase conductor points into who._ways, finds their midpoint, replaces any existing
        ''' bridge at the way with an external device connection at the bridge end, and then
        ''' installs a new tiny bridge laid out from _r.
        ''' </summary>
        Protected Overrides Sub _ways_repositioned(ByVal _r As Algo.Relative, ByVal who As VDFTypes.LinearArrangement, ByVal feeder As DeviceManager, ByVal _index As UInteger, Optional ByVal _index_offset As UInteger = 0, Optional side As VDFTypes.FeederSide = FeederSide.One)

            Dim _ex As CircuitOM
            Dim _indexes As Object
            Dim start As gPoint
            Dim _conductor_count As Double
            Dim correctionS As gPoint
            Dim gpindex As Object
            Dim i As Object
            Dim calculated_orientation As Double
            Dim __index As UInteger
            Dim _index_max As UInteger
            Dim rpl_side As gPoint
            Dim _bridge_end As gPoint
            Dim _gps As List(Of gPoint)

            Dim func As Func(Of gPoint, gPoint, Integer)
            Dim _bridge_actual_length As Double
            Dim c_extension As VDFTypes.ConductorExtension

            Dim _bridge As VDFTypes.Bridge

            ' Position 1 of _r carries the orientation: X holds the orientation flag and Y the
            ' conductor count.
            calculated_orientation = CDbl(_r._pX(1))
            _conductor_count = CDbl(_r._pY(1))

            ' The outer ways array is sized from the number of ways on side One, whatever side is
            ' passed in.
            _index_max = feeder._number_of_ways(FeederSide.One)
            __index = _index


            ' ReDim without Preserve discards the previous way points. For example, 6 ways give
            ' slots 0 to 5, all empty until filled below.
            ReDim who._ways(_index_max - 1)

            ' Looks for the element among the atoms first and falls back to the switchboards if
            ' none is found.
            _ex = _find_element_from_way(_index, _index_offset, Atoms)

            If _ex Is Nothing Then
                ' Restores the original way index before the second search, in case the first
                ' search moved it.
                _index = __index

                _ex = _find_element_from_way(_index, _index_offset, AllSwitchboards)
            End If

            ' When neither search finds an element, the method stops here, with who._ways already
            ' reset by the ReDim above.
            If _ex Is Nothing Then Exit Sub

            ' Gets the conductor offsets used by the element's phase.
            _indexes = _phase_indexes(_ex.Phase)

            ' The feeder may need expanding before connections at this way can be changed. The
            ' returned flag is kept so the expansion can be undone at the end.
            Dim is_expnded = feeder._expand_if_necessary(_index, side)

            ' The inner array is sized from the last phase offset. Offsets {0,1,2} give 3 slots,
            ' while {1} gives 2 slots with slot 0 left empty.
            _index_max = _indexes(_indexes.Length - 1) + 1
            ReDim who._ways(_index)(_index_max - 1)

            For Each i In _indexes
                ' Conductor points sit consecutively after the way's start. For way 4 with offsets
                ' {0,1,2}, connections 4, 5 and 6 are copied.
                who._ways(_index)(i) = who._connections(_index + i)
            Next

            _bridge_actual_length = 0

            _gps = New List(Of gPoint)

            For Each gpindex In _indexes
                _gps.Add(who._ways(_index)(gpindex))
            Next

            ' _midpoint fills correctionS and _bridge_end from the collected conductor points;
            ' neither variable is set before this call.
            _midpoint(correctionS, _bridge_end, _gps.ToArray)
            ' Removes the old bridge before a new connection is made at this way. CUShort throws
            ' OverflowException if _index exceeds 65535.
            feeder._remove_bridge(CUShort(_index), side)

            ' Orientation 0 connects at a 2D point and takes the bridge length from the X
            ' component of correctionS. Any other value uses a 3D point with Z 0 and the Y
            ' component.
            If calculated_orientation = 0 Then
                feeder._external_device_connection(_index, New gPoint(_bridge_end.x, _bridge_end.y), side)
                _bridge_actual_length = Math.Abs(correctionS.x)
            Else
                feeder._external_device_connection(_index, New gPoint(_bridge_end.x, _bridge_end.y, 0), side)
                _bridge_actual_length = Math.Abs(correctionS.y)
            End If


            ' The bridge is created with a near-zero length and then laid out from the same
            ' Relative that gave the orientation.
            _bridge = New VDFTypes.Bridge(0.000001)

            _bridge._layout_dependents_figure(_r)
            ' Installs the bridge at position 0 of the way, on the same side as the external
            ' connection.
            feeder._install_external_device_at(_bridge, _index, 0, side)

            ' Collapses the feeder only if this call expanded it, so a feeder that was already
            ' expanded stays expanded.
            If is_expnded Then feeder._collapse_if_necessary(_index, side)

        End Sub
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New MotorStarter(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New MotorStarter(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
    End Class
    
    Partial Public Class _1PhMotorStarter
        Inherits MotorStarter(Of Container(Of CircuitOM))

        ''' <summary>
        ''' Because it goes through MotorStarter's source-kind constructor, a new 1-phase motor
        ''' starter is also marked as an acting extension.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        ''' <summary>
        ''' Copy constructor limited to this subtype; it forwards to MotorStarter together with the
        ''' initialization method.
        ''' </summary>
        Public Sub New(ByVal cp As _1PhMotorStarter, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class

End Namespace
