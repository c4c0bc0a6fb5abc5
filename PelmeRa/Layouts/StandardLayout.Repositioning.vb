' Rebuilds the conductor ends ("ways") of one feeder slot after a layout change. It finds the
' circuit on that slot, copies its phase connection points and extends each phase conductor so all
' of them end on one line past the outermost end. It then places the external device connection
' just beyond that line and installs a bridge sized from the spread of the conductors. The
' orientation of `_r` decides which axis runs along the drawing and which direction counts as
' outward. For paired feeders in a small three-phase group, near-zero bridges go on both sides
' when both facing circuits are L123, and a feeder expanded at the start is collapsed again at the
' end.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts

Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)
    ''' <summary>
    ''' `_index` is the feeder slot to rebuild and `side` selects which side of the feeder receives
    ''' extensions, connections and bridges. `_index_offset` is used both in the circuit lookup and
    ''' to find the facing circuit on side Two.
    ''' </summary>
    Protected Overridable Sub _ways_repositioned(_r As Algo.Relative, who As VDFTypes.LinearArrangement, feeder As DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As FeederSide = FeederSide.One)
        ' With the bypass flag set, the alternate routine does the whole job and none of the steps
        ' below run.
        If _bypass_repositioning Then
            _ways_repositioned_bypass(_r, who, feeder, _index, _index_offset, side)
            Return
        End If
        Dim _update_bridges As Object
        ' Projecting a unit length through `_r` gives the drawing direction: for example (0,1) for
        ' vertical upward and (-1,0) for horizontal leftward.
        Dim _x_orientation As Double = _r.ProjectX(1)
        Dim _y_orientation As Double = _r.ProjectY(1)
        ' The way count is always read from side One, whatever `side` is passed.
        Dim rc As UInteger = feeder._number_of_ways(FeederSide.One)
        Dim ftx As Integer
        With Me
            ftx = ._circuits_container_index_and_offset(feeder, _index, _index_offset)
        End With
        Dim vtx As Integer = ftx
        Dim pen_color As MiviTro.Professional.vdObjects.vdColor = Nothing
        If TypeOf feeder Is CustomFeeder Then
            pen_color = DirectCast(feeder, CustomFeeder)._pen_vdcolor
        End If
        ' ReDim without Preserve clears every slot, so after this call only slot `_index` can hold
        ' points and the others are Nothing.
        ReDim who._ways(rc - 1)

        ' Atoms is searched first; if that fails, `ftx` is reset to its starting value so the
        ' switchboard search starts from the same index.
        Dim _circuit = _find_element_from_way(ftx, _index_offset, Atoms)
        If _circuit Is Nothing Then
            ftx = vtx
            _circuit = _find_element_from_way(ftx, _index_offset, AllSwitchboards)
        End If
        ' With no circuit found, nothing more happens and `who._ways` stays cleared.
        If _circuit IsNot Nothing Then
            Dim rl As Integer = ftx - vtx
            ' `_index` is shifted by however far the lookup moved `ftx` from its starting value
            ' `vtx`.
            _index += rl
            Dim _suitable_phases As Object = _phase_indexes(_circuit.Phase)
            ' A transformer-inverter Pl node is treated as single-phase, using only offset 0.
            If Me.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Pl AndAlso DirectCast(Me.TreeNode, ElectricalOMCommon.db)._TransformerInverter Then _suitable_phases = New Integer() {0}
            ' `stream` records whether the slot was expanded, so the matching collapse can run at
            ' the end.
            Dim stream = feeder._expand_if_necessary(_index, side)
            ' The row is sized so the last listed offset fits; offsets {0,1,2} give three entries.
            Dim rw As UInteger = _suitable_phases(_suitable_phases.Length - 1) + 1
            ReDim who._ways(_index)(rw - 1)
            For Each ph In _suitable_phases
                ' Phase points come from consecutive connection slots starting at `_index`.
                who._ways(_index)(ph) = who._connections(_index + ph)
            Next
            Dim pmm As Func(Of gPoint, gPoint, Integer)
            ' `pmm` returns 1 when `p1` lies farther outward than `p2`. A negative orientation sum
            ' means outward is toward smaller coordinates. With (0,-1), `p1.y` = 1 and `p2.y` = 2
            ' give 1*(1-2) = -1 < 0, so `p1` is outer.
            If _x_orientation + _y_orientation < 0 Then
                pmm = Function(p1 As gPoint, p2 As gPoint) If(Math.Abs(_x_orientation) * (p1.x - p2.x) + Math.Abs(_y_orientation) * (p1.y - p2.y) < 0, 1, 0)
            Else
                pmm = Function(p1 As gPoint, p2 As gPoint) If(Math.Abs(_x_orientation) * (p1.x - p2.x) + Math.Abs(_y_orientation) * (p1.y - p2.y) > 0, 1, 0)
            End If
            ' outerEnd starts at the first listed offset because lower slots can be unset (L23 leaves
            ' slot 0 empty). After the loop it holds the outermost conductor end.
            Dim outerEnd As gPoint = who._ways(_index)(_suitable_phases(0))
            ' A plain maximum search: each phase point replaces `outerEnd` when `pmm` ranks it
            ' farther out.
            For Each ph In _suitable_phases
                If pmm(who._ways(_index)(ph), outerEnd) = 1 Then
                    outerEnd = who._ways(_index)(ph)
                End If
            Next
            ' Each extension runs from its conductor to 0.15 past outerEnd, so all phases end on one
            ' line. With orientation (0,1) and ends at y = 2.0, 2.4 and 2.1, the lengths are 0.55,
            ' 0.15 and 0.45, and all reach y = 2.55.
            For Each ph In _suitable_phases
                ' Existing extensions are removed first so repeated repositioning does not stack
                ' them.
                feeder._remove_conductor_extensions(_index + ph, side)
                Dim Cr = who._ways(_index)(ph)
                ' The distance is measured only along the drawing axis, using the absolute
                ' orientation components as weights.
                Dim ext As Double = Math.Abs(_x_orientation * (Cr.x - outerEnd.x)) + Math.Abs(_y_orientation * (Cr.y - outerEnd.y))
                ' A conductor that sits in line with outerEnd along the drawing axis (cross-axis
                ' offset under 1e-6) gets no length of its own, only the 0.15 margin, so it does
                ' not draw over the outer conductor.
                If Cr IsNot outerEnd AndAlso Math.Abs(_y_orientation * (Cr.x - outerEnd.x)) + Math.Abs(_x_orientation * (Cr.y - outerEnd.y)) < 0.000001 Then
                    ext = 0
                End If
                ext += 0.15
                Dim cext As New VDFTypes.ConductorExtension(ext)
                If pen_color IsNot Nothing Then
                    ' Each object gets its own clone of the pen colour rather than sharing one
                    ' instance.
                    cext._pen_vdcolor = pen_color.Clone
                End If
                ' The figure is laid out with `_r` before installation, so it is drawn in the same
                ' orientation as the slot.
                DirectCast(cext, Conductor)._layout_dependents_figure(_r)
                ' A new `gPoint` built from `Cr` is passed as the connection point.
                feeder._extension_connection(_index + ph, New gPoint(Cr), side)
                feeder.install_conductor_extension(cext, _index + ph, side)
            Next
            Dim _cardinal_point_X As Double = 0
            ' Only the listed phase points are collected, so unset lower slots do not enter the
            ' midpoint.
            Dim _non_roated_X As New List(Of gPoint)
            For Each ph In _suitable_phases
                _non_roated_X.Add(who._ways(_index)(ph))
            Next

            Dim _cardinal_point As gPoint = Nothing
            Dim _midp As gPoint = Nothing
            ' `_cardinal_point` and `_midp` are read back after this call: `_midp` gives the
            ' centre across the axis and `_cardinal_point` supplies the bridge length.
            _midpoint(_cardinal_point, _midp, _non_roated_X.ToArray)
            ' The old bridge is removed before a new one is installed, on every path below.
            feeder._remove_bridge(_index, side)

            ' With no x component the layout is vertical. The device then connects at the
            ' conductors' midpoint x, 0.15 beyond outerEnd, which is where the extensions end.
            ' Otherwise the same rule applies with the axes swapped.
            If _x_orientation = 0 Then
                feeder._external_device_connection(_index, _
                                               New gPoint(_midp.x, outerEnd.y + _r.ProjectY(0.15D)), side)
                ' The bridge length uses the cross-axis component: x for a vertical layout, y for
                ' a horizontal one.
                _cardinal_point_X = Math.Abs(_cardinal_point.x)
            Else
                feeder._external_device_connection(_index, _
                                               New gPoint(outerEnd.x + _r.ProjectX(0.15D), _midp.y, 0), side)
                _cardinal_point_X = Math.Abs(_cardinal_point.y)
            End If
            ' The floor keeps the bridge length positive even when the conductors have no spread.
            _cardinal_point_X = Math.Max(_cardinal_point_X, 0.000001)
            Dim install_bridge As Boolean = True
            ' This branch applies only to paired feeders that are neither power sources nor multi
            ' power sources, and whose tagged group is flagged `Small3ph`.
            If Not _update_bridges AndAlso TypeOf feeder Is FeederPair AndAlso TypeOf feeder IsNot MultiPowerSource AndAlso TypeOf feeder IsNot PowerSource Then
                With DirectCast(feeder, FeederPair)
                    If .ref IsNot Nothing AndAlso .ref.Tag IsNot Nothing Then
                        Dim _parent_libtrary As GroupOM = DirectCast(.ref.Tag, GroupOM)
                        If _parent_libtrary.Small3ph Then
                            If side = FeederSide.Two Then
                                ' On side Two the facing circuit is found at `_index +
                                ' _index_offset`; on side One it is at `_index` plus the side-One
                                ' way count.
                                Dim _ccr = _parent_libtrary._circuit(_index + _index_offset)
                                Dim _cc = _parent_libtrary._circuit(_index)
                                If _ccr IsNot Nothing AndAlso _cc IsNot Nothing Then
                                    If _ccr.Phase = ElectricalOMCommon.Elements.Phase.L123 AndAlso _cc.Phase = ElectricalOMCommon.Elements.Phase.L123 Then
                                        ' Clearing `install_bridge` skips the generic bridge
                                        ' below, so both sides get near-zero bridges installed
                                        ' here instead.
                                        install_bridge = False
                                        If TypeOf _cc.Internal Is ExtensionBoard OrElse TypeOf _ccr.Internal Is ExtensionBoard Then
                                            _cardinal_point_X = 0.000001
                                        Else
                                            _cardinal_point_X = 0.000001
                                        End If
                                    End If
                                End If
                                If Not install_bridge Then
                                    If _ccr IsNot Nothing Then
                                        Dim bd As New VDFTypes.Bridge(_cardinal_point_X)
                                        If pen_color IsNot Nothing Then
                                            bd._pen_vdcolor = pen_color.Clone
                                        End If
                                        DirectCast(bd, Device)._layout_dependents_figure(_r)
                                        feeder._install_external_device_at(bd, _index, 0, side)
                                    End If
                                    If _cc IsNot Nothing Then
                                        ' The bridge on the other side is removed before its
                                        ' replacement, so that side never holds two.
                                        feeder._remove_bridge(_index, FeederSide.One)
                                        Dim bd As New VDFTypes.Bridge(_cardinal_point_X)
                                        If pen_color IsNot Nothing Then
                                            bd._pen_vdcolor = pen_color.Clone
                                        End If
                                        DirectCast(bd, Device)._layout_dependents_figure(_r)
                                        feeder._install_external_device_at(bd, _index, 0, FeederSide.One)
                                    End If
                                End If
                            Else
                                ' The facing circuit on side Two sits one full side-One way count
                                ' past `_index`.
                                Dim _ccr = _parent_libtrary._circuit(_index + feeder._number_of_ways(FeederSide.One))
                                Dim _cc = _parent_libtrary._circuit(_index)
                                If _ccr IsNot Nothing AndAlso _cc IsNot Nothing Then
                                    If _ccr.Phase = ElectricalOMCommon.Elements.Phase.L123 AndAlso _cc.Phase = ElectricalOMCommon.Elements.Phase.L123 Then
                                        install_bridge = False
                                        If TypeOf _cc.Internal Is ExtensionBoard OrElse TypeOf _ccr.Internal Is ExtensionBoard Then
                                            _cardinal_point_X = 0.000001
                                        Else
                                            _cardinal_point_X = 0.000001
                                        End If
                                    End If
                                End If
                                If Not install_bridge Then
                                    If _cc IsNot Nothing Then
                                        Dim bd As New VDFTypes.Bridge(_cardinal_point_X)
                                        If pen_color IsNot Nothing Then
                                            bd._pen_vdcolor = pen_color.Clone
                                        End If
                                        DirectCast(bd, Device)._layout_dependents_figure(_r)
                                        feeder._install_external_device_at(bd, _index, 0, side)
                                    End If
                                    If _ccr IsNot Nothing Then
                                        ' This mirrors the side-Two case: the side-Two bridge is
                                        ' cleared and rebuilt alongside the one on `side`.
                                        feeder._remove_bridge(_index, FeederSide.Two)
                                        Dim bd As New VDFTypes.Bridge(_cardinal_point_X)
                                        If pen_color IsNot Nothing Then
                                            bd._pen_vdcolor = pen_color.Clone
                                        End If
                                        DirectCast(bd, Device)._layout_dependents_figure(_r)
                                        feeder._install_external_device_at(bd, _index, 0, FeederSide.Two)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            End If
            ' This is the default path: one bridge on the requested side, with length taken from
            ' the conductor spread.
            If install_bridge Then
                Dim bd As New VDFTypes.Bridge(_cardinal_point_X)
                If pen_color IsNot Nothing Then
                    bd._pen_vdcolor = pen_color.Clone
                End If
                DirectCast(bd, Device)._layout_dependents_figure(_r)
                feeder._install_external_device_at(bd, _index, 0, side)
            End If
            ' An expansion done at the start is undone only after all devices are installed.
            If stream Then
                feeder._collapse_if_necessary(_index, side)
            End If
        End If
    End Sub
End Class
End Namespace
