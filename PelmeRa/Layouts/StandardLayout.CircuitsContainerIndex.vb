' Rebuilds the conductor routing for one feeder way. _ways_repositioned_obs maps the way index to
' a container index through the overridable _circuits_container_index_and_offset, then looks for
' the conductor in Atoms and, failing that, in AllSwitchboards. It copies that way's phase
' connection points into who._ways and replaces each phase's conductor extension so every phase
' reaches the outermost one. It then replaces the way's bridge, sizing it from the phases'
' midpoint. If no conductor is found, only who._ways is reallocated.
Imports PelmeRa.Layouts.Algo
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
    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' The default keeps the index and leaves _offset untouched. Overrides may remap both to
        ''' the circuit container.
        ''' </summary>
        Protected Overridable Function _circuits_container_index_and_offset(ByVal _feeder As DeviceManager, ByVal _index As Integer, ByRef _offset As Integer) As Integer
            ' Returning _index unchanged makes the container index equal to the way index.
            Return _index
        End Function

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
                ' With _bypass_repositioning set, the alternate routine does all the work and
                ' nothing below runs.
                _ways_repositioned_bypass(_r, who, feeder, _index, _index_offset, side)
                Exit Sub
            End If

            Dim _extension As ConductorExtension
            ' tx and ty weight the x and y distances below. Their sum picks the comparison, and tx
            ' = 0 picks the bridge branch.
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
            ' The outer array is sized by the side One way count, whatever side is passed.
            who._ways = CType(Array.CreateInstance(GetType(gPoint()), way_count), gPoint()())
            conductor = PelmeRa.Groups.Functions._find_element_from_way(ci, _index_offset, Atoms)
            If (conductor Is Nothing) Then
                ci = ci1
                conductor = PelmeRa.Groups.Functions._find_element_from_way(ci, _index_offset, AllSwitchboards)
            End If
            If (conductor IsNot Nothing) Then
                ' Any shift the lookup made to ci is carried over to _index. If ci is unchanged,
                ' chg is zero.
                Dim chg = ci - ci1
                _index += chg

                indexes = _phase_indexes(conductor.Phase)

                If (TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard) AndAlso CType(TreeNode, ElectricalOMCommon.db)._TransformerInverter Then
                    '26/03/25
                    indexes = New Integer(0) {}
                End If

                Dim _expand As Boolean = feeder._expand_if_necessary(_index, side)
                'nota agreguar waypoints segun la fase, so us el caso
                n = CType(indexes(indexes.Length - 1) + 1, UInt32)

                '------------------------------------------
                who._ways(_index) = CType(Array.CreateInstance(GetType(gPoint), n), gPoint())
                ' Phase i of this way reads connection _index + i, so a way's phases sit in
                ' consecutive slots. With indexes {0, 2}, n is 3 and slot 1 stays Nothing.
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

                ' rn ends as the point the comparison ranks highest: the outermost phase end that
                ' the others are extended to meet.
                rn = who._ways(_index)(indexes(0))
                For Each i In indexes
                    If comparison(who._ways(_index)(i), rn) = 1 Then
                        rn = who._ways(_index)(i)
                    End If
                Next

                '------------------------------------------
                For Each i In indexes
                    ' Each phase's old extension is removed before a new one is installed at the
                    ' same slot.
                    feeder._remove_conductor_extensions(_index + i, side)
                    r = who._ways(_index)(i)
                    ' Example: with tx = 1, ty = 0, r.x = 2 and rn.x = 5, the length is 3 + 0.15 =
                    ' 3.15. The phase at rn itself gets only the fixed 0.15.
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

                ' r0 and r1 come back from _midpoint. r0 sets the bridge length and r1 sets its
                ' cross-axis position.
                _midpoint(r0, r1, conductors.ToArray)

                feeder._remove_bridge(_index, side)

                'adjust for single phase
                If tx = 0 Then
                    ' The device connection sits 0.15 beyond rn along the flow axis and lines up
                    ' with r1 across it.
                    feeder._external_device_connection(_index, New gPoint(r1.x, rn.y + (_r._pY(0.15))), side)
                    ext_len = Math.Abs(r0.x)
                Else
                    feeder._external_device_connection(_index, New gPoint(rn.x + (_r._pX(0.15)), r1.y, 0), side)
                    ext_len = Math.Abs(r0.y)
                End If

                ' The floor of 0.000001 keeps the bridge length above zero when r0 lies on the
                ' axis.
                ext_len = Math.Max(ext_len, 0.000001)

                Dim bridge = New Bridge(ext_len)
                bridge._layout_dependents_figure(_r)
                feeder._install_external_device_at(bridge, _index, 0, side)

                ' Collapse only when the earlier expand call reported that it expanded the feeder.
                If _expand Then
                    feeder._collapse_if_necessary(_index, side)
                End If
            End If
        End Sub
    End Class
End Namespace
