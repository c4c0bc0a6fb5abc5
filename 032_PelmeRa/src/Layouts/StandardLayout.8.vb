Imports Algo
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.My.Resources
Imports PelmeRa.Circuit
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    ''' <summary>
    ''' Base layout for feeder schematics that places conductor extensions and bridges for each way.
    ''' </summary>
    <Serializable>
    Public MustInherit Class StandardLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Recomputes the way points and moves the existing extensions and external devices to
        ''' them. It removes and installs nothing, and places no bridges.
        ''' </summary>
        Protected Overridable Sub _ways_repositioned_bypass(
            ByVal _r As Relative,
            ByVal who As LinearArrangement,
            ByVal feeder As DeviceManager,
            ByVal _index As UInt32,
            Optional ByVal _index_offset As UInt32 = 0UI,
            Optional ByVal side As FeederSide = FeederSide.One)

            Dim tx As Double = _r._pX(1)
            Dim ty As Double = _r._pY(1)

            Dim conductor As CircuitOM
            Dim indexes As Object
            Dim n As UInt32

            Dim r0 As gPoint
            Dim rn As gPoint
            Dim r1 As gPoint
            Dim r As gPoint
            Dim ext_len As Double

            'vertical more weight
            Dim way_count = feeder._number_of_ways(FeederSide.One)
            Dim _index_original = _index
            ' The outer array is sized from side One's way count even when laying out side Two, so
            ' _index must stay below that count.
            who._ways = CType(Array.CreateInstance(GetType(gPoint()), way_count), gPoint()())

            conductor = Functions._find_element_from_way(_index, _index_offset, Atoms)
            If (conductor Is Nothing) Then
                ' Restores the index so the switchboard search starts from the same way as the
                ' atom search, even if the first search changed it.
                _index = _index_original
                conductor = Functions._find_element_from_way(_index, _index_offset, AllSwitchboards)
            End If
            If (conductor IsNot Nothing) Then

                indexes = _phase_indexes(conductor.Phase)
                ' Sizes the way array from the last phase index, which must be the largest.
                ' Indexes {0,1,2} give 3 slots; offsets not in the list stay Nothing.
                n = CType(indexes(indexes.Length - 1) + 1, UInt32)

                '------------------------------------------
                who._ways(_index) = CType(Array.CreateInstance(GetType(gPoint), n), gPoint())
                For Each item In indexes
                    ' Phase conductors of one way use consecutive connection slots starting at
                    ' _index.
                    who._ways(_index)(item) = who._connections(_index + item)
                Next

                '------------------------------------------
                Dim comparison As Func(Of gPoint, gPoint, Integer)
                ' The sign of the layout direction picks which comparison finds the outermost
                ' conductor rn, from which every extension is measured.
                If tx + ty < 0 Then
                    comparison = AddressOf compare_right_down
                Else
                    comparison = AddressOf compare_top_left
                End If

                rn = who._ways(_index)(indexes(0))
                For Each i In indexes
                    If comparison(who._ways(_index)(i), rn) = 1 Then
                        rn = who._ways(_index)(i)
                    End If
                Next

                '------------------------------------------
                For Each i In indexes
                    r = who._ways(_index)(i)
                    ' Length along the layout axis from r to rn. With tx=1, ty=0, r.x=2 and
                    ' rn.x=0.5 this is 1.5, so 1.65 after the base stub.
                    ext_len = Math.Abs(tx * (r.x - rn.x)) + Math.Abs(ty * (r.y - rn.y))
                    ext_len += 0.15
                    feeder._extension_connection(_index + i, New gPoint(r), side)
                    feeder._reposition_conductor_extensions(_index + i, side)
                Next

                '------------------------------------------
                'get r0 from mid point
                ext_len = 0.0
                Dim conductors As New List(Of gPoint)
                For Each i In indexes
                    conductors.Add(who._ways(_index)(i))
                Next

                ' r1 gives the bridge point's coordinate across the layout and r0 its length.
                _midpoint(r0, r1, conductors.ToArray)

                'adjust for single phase
                If tx = 0 Then
                    ' With tx=0 the layout is vertical: the bridge point takes the midpoint's x
                    ' and sits 0.15 past rn in y, and r0.x sets the bridge length.
                    feeder._external_device_connection(_index, New gPoint(r1.x, rn.y + (_r._pY(0.15))), side)
                    ext_len = Math.Abs(r0.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(rn.x + (_r._pX(0.15)), r1.y, 0), side)
                    ext_len = Math.Abs(r0.y)
                End If

                ' Keeps the bridge length above zero when the midpoint offset is zero.
                ext_len = Math.Max(ext_len, 0.000001)

                feeder._reposition_external_devices(_index, side)
            End If
        End Sub

        ''' <summary>
        ''' The default keeps the index and leaves _offset untouched. Overrides may remap both to
        ''' the circuit container.
        ''' </summary>
        Protected Overridable Function _circuits_container_index_and_offset(ByVal _feeder As DeviceManager, ByVal _index As Integer, ByRef _offset As Integer) As Integer
            Return _index
        End Function

        ''' <summary>
        ''' to reposition and widen buses enlrged or the respective conductor widthd
        ''' </summary>
        Protected Overridable Sub _ways_repositioned(
            ByVal _r As Relative,
            ByVal who As LinearArrangement,
            ByVal feeder As DeviceManager,
            ByVal _index As UInt32,
            Optional ByVal _index_offset As UInt32 = 0UI,
            Optional ByVal side As FeederSide = FeederSide.One)
            ' Lays out one way: it rebuilds the conductor extensions, moves the bridge point to
            ' the conductors' midpoint and installs the bridges. Small three-phase group pairs get
            ' bridges on both sides. Nothing happens when no circuit is found at the way.
            If _bypass_repositioning Then
                _ways_repositioned_bypass(_r, who, feeder, _index, _index_offset, side)
                Exit Sub
            End If

            Dim _external_devices_cleared = Nothing
            Dim tx As Double = _r._pX(1)
            Dim ty As Double = _r._pY(1)

            Dim conductor As CircuitOM
            Dim indexes As Object
            Dim n As UInt32

            Dim r0 As gPoint
            Dim rn As gPoint
            Dim r1 As gPoint
            Dim r As gPoint
            Dim ext_len As Double
            Dim _extension As ConductorExtension

            'vertical more weight
            Dim way_count = feeder._number_of_ways(FeederSide.One)
            Dim ci As Integer

            ci = _circuits_container_index_and_offset(feeder, _index, _index_offset)
            Dim ci1 = ci

            Dim vdcol As MiviTro.Professional.vdObjects.vdColor = Nothing
            ' Only a CustomFeeder supplies a pen colour; otherwise extensions and bridges keep
            ' their own.
            If TypeOf feeder Is CustomFeeder Then
                vdcol = CType(feeder, CustomFeeder)._pen_vdcolor
            End If

            who._ways = CType(Array.CreateInstance(GetType(gPoint()), way_count), gPoint()())

            conductor = Functions._find_element_from_way(ci, _index_offset, Atoms)
            If (conductor Is Nothing) Then
                ci = ci1
                conductor = Functions._find_element_from_way(ci, _index_offset, AllSwitchboards)
            End If
            If (conductor IsNot Nothing) Then
                ' _index moves by however far the element search shifted ci, so way arrays and
                ' connections follow the circuit that was found.
                Dim chg = CType(ci - ci1, Integer)
                _index += chg

                indexes = _phase_indexes(conductor.Phase)

                ' A transformer/inverter switchboard gets a single way at phase offset 0 whatever
                ' the circuit phase.
                If (TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard) AndAlso CType(TreeNode, Switchboard)._TransformerInverter Then
                    '26/03/25
                    indexes = New Integer(0) {}
                End If

                ' Whatever is expanded here is collapsed at the end only when this returned True,
                ' so the two calls must stay paired.
                Dim _expand As Boolean = feeder._expand_if_necessary(_index, side)
                'nota agreguar waypoints segun la fase, so us el caso
                n = CType(indexes(indexes.Length - 1) + 1, UInt32)

                '------------------------------------------
                who._ways(_index) = CType(Array.CreateInstance(GetType(gPoint), n), gPoint())
                For Each item In indexes
                    who._ways(_index)(item) = who._connections(_index + item)
                Next

                '------------------------------------------
                Dim comparison As Func(Of gPoint, gPoint, Integer)
                If tx + ty < 0 Then
                    comparison = AddressOf compare_right_down
                Else
                    comparison = AddressOf compare_top_left
                End If

                rn = who._ways(_index)(indexes(0))
                For Each i In indexes
                    If comparison(who._ways(_index)(i), rn) = 1 Then
                        rn = who._ways(_index)(i)
                    End If
                Next

                '------------------------------------------
                For Each i In indexes
                    ' Old extensions are removed first so that repeated layouts do not stack
                    ' extensions on the same way.
                    feeder._remove_conductor_extensions(_index + i, side)
                    r = who._ways(_index)(i)
                    ext_len = Math.Abs(tx * (r.x - rn.x)) + Math.Abs(ty * (r.y - rn.y))
                    If r IsNot rn Then
                        ' A conductor whose offset across the layout axis from rn is under
                        ' 0.000001 lies on the same line as rn, so its length difference is
                        ' dropped and it gets only the 0.15 base stub. With tx=1 and ty=0, r=(2,1)
                        ' and rn=(0.5,1) gives 0.15 instead of 1.65.
                        If Math.Abs(ty * (r.x - rn.x)) + Math.Abs(tx * (r.y - rn.y)) < 0.000001 Then
                            ext_len = 0.0
                        End If
                    End If

                    ' Every conductor gets a 0.15 base stub, so rn itself always gets exactly
                    ' 0.15.
                    ext_len += 0.15
                    _extension = New ConductorExtension(ext_len)
                    If vdcol IsNot Nothing Then
                        _extension._pen_vdcolor = CType(vdcol.Clone, MiviTro.Professional.vdObjects.vdColor)
                    End If
                    _extension._layout_dependents_figure(_r)

                    ' The connection point is set before the extension is installed at that way.
                    feeder._extension_connection(_index + i, New gPoint(r), side)
                    feeder.install_conductor_extension(_extension, _index + i, side)
                Next

                '------------------------------------------
                'get r0 from mid point
                ext_len = 0.0
                Dim conductors As New List(Of gPoint)

                For Each i In indexes
                    conductors.Add(who._ways(_index)(i))
                Next

                _midpoint(r0, r1, conductors.ToArray)

                ''abierto
                feeder._remove_bridge(_index, side)

                'adjust for single phase
                If tx = 0 Then
                    feeder._external_device_connection(_index, New gPoint(r1.x, rn.y + (_r._pY(0.15))), side)
                    ext_len = Math.Abs(r0.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(rn.x + (_r._pX(0.15)), r1.y, 0), side)
                    ext_len = Math.Abs(r0.y)
                End If

                ext_len = Math.Max(ext_len, 0.000001)

                Dim _install_bridge As Boolean = True
                ' Special bridges apply only to a FeederPair that is neither a MultiPowerSource
                ' nor a PowerSource and whose ref carries a group tag.
                If Not _external_devices_cleared _
                        AndAlso TypeOf feeder Is FeederPair AndAlso Not TypeOf feeder Is MultiPowerSource AndAlso Not TypeOf feeder Is PowerSource _
                        AndAlso CType(feeder, FeederPair).ref IsNot Nothing AndAlso CType(feeder, FeederPair).ref.Tag IsNot Nothing _
                        Then
                    '3 ph 3 wires devices
                    Dim g As GroupOM = CType(CType(feeder, FeederPair).ref.Tag, GroupOM)
                    If g.Small3ph Then
                        ' Circuits on side Two are paired with the circuit at _index +
                        ' _index_offset. On side One the partner is at _index plus the side-One
                        ' way count, so with 12 ways a side, way 3 pairs with circuit 15.
                        If side = FeederSide.Two Then
                            Dim ci2 As CircuitOM = g._circuit(_index + _index_offset)
                            Dim ci1_ = g._circuit(_index)
                            If ci2 IsNot Nothing AndAlso ci1_ IsNot Nothing Then
                                ' When both paired circuits are PhT3F, the normal bridge is
                                ' suppressed and a bridge of length 0.000001 is installed at way
                                ' _index on both sides instead.
                                If ci2.Phase = ElectricalID.PhT3F AndAlso ci1_.Phase = ElectricalID.PhT3F Then
                                    _install_bridge = False
                                    If (TypeOf ci1_.Internal Is ExtensionBoard OrElse TypeOf ci2.Internal Is ExtensionBoard) Then
                                        ext_len = 0.000001
                                    Else
                                        ext_len = 0.000001
                                    End If
                                End If
                            End If

                            If Not _install_bridge Then
                                If ci2 IsNot Nothing Then
                                    Dim bridge = New Bridge(ext_len)
                                    If vdcol IsNot Nothing Then
                                        bridge._pen_vdcolor = CType(vdcol.Clone, MiviTro.Professional.vdObjects.vdColor)
                                    End If
                                    bridge._layout_dependents_figure(_r)
                                    feeder._install_external_device_at(bridge, _index, 0, side)
                                End If

                                If ci1_ IsNot Nothing Then
                                    ' Only the bridge on `side` was cleared earlier, so the other
                                    ' side's bridge must be removed here before its replacement is
                                    ' installed.
                                    feeder._remove_bridge(_index, FeederSide.One)
                                    Dim bridge = New Bridge(ext_len)
                                    If vdcol IsNot Nothing Then
                                        bridge._pen_vdcolor = CType(vdcol.Clone, MiviTro.Professional.vdObjects.vdColor)
                                    End If
                                    bridge._layout_dependents_figure(_r)
                                    feeder._install_external_device_at(bridge, _index, 0, FeederSide.One)
                                End If
                            End If
                        Else
                            Dim ci1_ = g._circuit(_index + feeder._number_of_ways(FeederSide.One))
                            Dim ci2 As CircuitOM = g._circuit(_index)
                            If ci1_ IsNot Nothing AndAlso ci2 IsNot Nothing Then
                                If ci1_.Phase = ElectricalID.PhT3F AndAlso ci2.Phase = ElectricalID.PhT3F Then
                                    _install_bridge = False
                                    If (TypeOf ci2.Internal Is ExtensionBoard OrElse TypeOf ci1_.Internal Is ExtensionBoard) Then
                                        ext_len = 0.000001
                                    Else
                                        ext_len = 0.000001
                                    End If
                                End If
                            End If

                            If Not _install_bridge Then
                                If ci2 IsNot Nothing Then
                                    Dim bridge = New Bridge(ext_len)
                                    If vdcol IsNot Nothing Then
                                        bridge._pen_vdcolor = CType(vdcol.Clone, MiviTro.Professional.vdObjects.vdColor)
                                    End If
                                    bridge._layout_dependents_figure(_r)
                                    feeder._install_external_device_at(bridge, _index, 0, side)
                                End If

                                If ci1_ IsNot Nothing Then
                                    feeder._remove_bridge(_index, FeederSide.Two)
                                    Dim bridge = New Bridge(ext_len)
                                    If vdcol IsNot Nothing Then
                                        bridge._pen_vdcolor = CType(vdcol.Clone, MiviTro.Professional.vdObjects.vdColor)
                                    End If
                                    bridge._layout_dependents_figure(_r)
                                    feeder._install_external_device_at(bridge, _index, 0, FeederSide.Two)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Default path: one bridge sized from the midpoint offset on the current side.
                If _install_bridge Then
                    Dim bridge = New Bridge(ext_len)
                    If vdcol IsNot Nothing Then
                        bridge._pen_vdcolor = CType(vdcol.Clone, MiviTro.Professional.vdObjects.vdColor)
                    End If
                    bridge._layout_dependents_figure(_r)
                    feeder._install_external_device_at(bridge, _index, 0, side)
                End If

                If _expand Then
                    feeder._collapse_if_necessary(_index, side)
                End If
            End If
        End Sub

        ''' <summary>
        ''' to reposition and widen buses enlrged or the respective conductor widthd
        ''' </summary>
        Protected Overridable Sub _ways_repositioned_obs(
            ByVal _r As Relative,
            ByVal who As LinearArrangement,
            ByVal feeder As DeviceManager,
            ByVal _index As UInt32,
            Optional ByVal _index_offset As UInt32 = 0UI,
            Optional ByVal side As FeederSide = FeederSide.One)
            ' Same layout as _ways_repositioned, but with no pen colour, no collinear stub
            ' shortening and no paired three-phase bridges.
            If _bypass_repositioning Then
                _ways_repositioned_bypass(_r, who, feeder, _index, _index_offset, side)
                Exit Sub
            End If

            Dim _extension As ConductorExtension
            Dim tx As Double = _r._pX(1)
            Dim ty As Double = _r._pY(1)

            Dim conductor As CircuitOM
            Dim indexes As Object
            Dim n As UInt32

            Dim r0 As gPoint
            Dim rn As gPoint
            Dim r1 As gPoint
            Dim r As gPoint
            Dim ext_len As Double

            'vertical more weight
            Dim way_count = feeder._number_of_ways(FeederSide.One)
            Dim ci As Integer

            ci = _circuits_container_index_and_offset(feeder, _index, _index_offset)
            Dim ci1 = ci
            who._ways = CType(Array.CreateInstance(GetType(gPoint()), way_count), gPoint()())
            conductor = Functions._find_element_from_way(ci, _index_offset, Atoms)
            If (conductor Is Nothing) Then
                ci = ci1
                conductor = Functions._find_element_from_way(ci, _index_offset, AllSwitchboards)
            End If
            If (conductor IsNot Nothing) Then
                Dim chg = CType(ci - ci1, Integer)
                _index += chg

                indexes = _phase_indexes(conductor.Phase)

                If (TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard) AndAlso CType(TreeNode, Switchboard)._TransformerInverter Then
                    '26/03/25
                    indexes = New Integer(0) {}
                End If

                Dim _expand As Boolean = feeder._expand_if_necessary(_index, side)
                'nota agreguar waypoints segun la fase, so us el caso
                n = CType(indexes(indexes.Length - 1) + 1, UInt32)

                '------------------------------------------
                who._ways(_index) = CType(Array.CreateInstance(GetType(gPoint), n), gPoint())
                For Each item In indexes
                    who._ways(_index)(item) = who._connections(_index + item)
                Next

                '------------------------------------------
                Dim comparison As Func(Of gPoint, gPoint, Integer)
                If tx + ty < 0 Then
                    comparison = AddressOf compare_right_down
                Else
                    comparison = AddressOf compare_top_left
                End If

                rn = who._ways(_index)(indexes(0))
                For Each i In indexes
                    If comparison(who._ways(_index)(i), rn) = 1 Then
                        rn = who._ways(_index)(i)
                    End If
                Next

                '------------------------------------------
                For Each i In indexes
                    feeder._remove_conductor_extensions(_index + i, side)
                    r = who._ways(_index)(i)
                    ext_len = Math.Abs(tx * (r.x - rn.x)) + Math.Abs(ty * (r.y - rn.y))
                    ext_len += 0.15
                    _extension = New ConductorExtension(ext_len)
                    _extension._layout_dependents_figure(_r)

                    feeder._extension_connection(_index + i, New gPoint(r), side)
                    feeder.install_conductor_extension(_extension, _index + i, side)
                Next

                '------------------------------------------
                'get r0 from mid point
                ext_len = 0.0
                Dim conductors As New List(Of gPoint)

                For Each i In indexes
                    conductors.Add(who._ways(_index)(i))
                Next

                _midpoint(r0, r1, conductors.ToArray)

                feeder._remove_bridge(_index, side)

                'adjust for single phase
                If tx = 0 Then
                    feeder._external_device_connection(_index, New gPoint(r1.x, rn.y + (_r._pY(0.15))), side)
                    ext_len = Math.Abs(r0.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(rn.x + (_r._pX(0.15)), r1.y, 0), side)
                    ext_len = Math.Abs(r0.y)
                End If

                ext_len = Math.Max(ext_len, 0.000001)

                Dim bridge = New Bridge(ext_len)
                bridge._layout_dependents_figure(_r)
                feeder._install_external_device_at(bridge, _index, 0, side)

                If _expand Then
                    feeder._collapse_if_necessary(_index, side)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Only circuits in manual mode are asked to redraw their conductors; entries without a
        ''' circuit are skipped.
        ''' </summary>
        Protected Sub _redraw_conductors_manual_mode()
            For Each positioninfo In _position_information(False)
                Dim ci = positioninfo._circuit
                If ci IsNot Nothing AndAlso ci.IsManualMode Then
                    ci.RaiseDrawConductor()
                End If
            Next
        End Sub
    End Class
End Namespace
