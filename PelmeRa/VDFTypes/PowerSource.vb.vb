' Manages side B of a multi-supply feeder symbol. Side B holds one group of shapes per supply way,
' each kept in three lists (devices, external devices, conductor extensions) indexed from 0 to
' _number_ways_b - 1, and that index lines up with the owning switchboard's Supplies and
' Switchboards arrays. The methods place labels per supply, show or hide side B, straighten the
' first conductor, search the external devices, dim inactive supplies through pen alpha, recolour
' every shape and list incomer devices. Visibility changes record undo, set _side_b_visible, apply
' it to each way's shapes and then redraw, in that order.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    <Serializable>
    Partial Public Class MultiPowerSource : Inherits PelmeRa.VDFTypes.FeederPair : Implements MultiSource : Implements ISerializable
        ''' <summary>
        ''' Shared by every instance; holds a default breadth of 4.
        ''' </summary>
        Private Shared _supply_standard_breadth As Double = 4
        ''' <summary>
        ''' Optional coupled arrangements for side A and side B; colouring reads only entry 0 of
        ''' each and skips one that is Nothing.
        ''' </summary>
        Public WithEvents _coupled_devices_a As LayoutDependentArrangement
        Public WithEvents _coupled_devices_b As LayoutDependentArrangement

        ''' <summary>
        ''' Any failure, including a group that is not a SwitchBoardOM, is caught here and yields
        ''' Nothing, so callers must treat Nothing as "no anchor".
        ''' </summary>
        Protected Overrides Function _db_label_anchor(_slots As List(Of KeyValuePair(Of Integer, String)), _index As Integer) As gPoint
            Try
                ' Single-phase boards give 1 phase and all others 3; the count is passed on to
                ' find the connection index for this slot.
                Dim _phase_count As Integer = If(CType(ref.Group, SwitchBoardOM)._single_ph(), 1, 3)
                Dim _connection As Integer = _db_label_connection(_slots, _index, _phase_count)
                Dim _phase As Object = ref.Group._phase_of(_connection, FeederSide.Two)
                If TypeOf _phase Is Phase AndAlso _conductor_extensions_b IsNot Nothing Then
                    ' A phase whose integer value is 6 needs two connections beyond the index, so
                    ' with index 4 and value 6 the conductor midpoint is used only when there are
                    ' at least 7 connections; otherwise the external device point is used below.
                    If _connection + If(CInt(_phase) = 6, 2, 0) < _conductor_extensions_b._connections.Length Then
                        Dim _mid As gPoint = TryCast(_midpt(_connection, _conductor_extensions_b._connections, CType(_phase, Phase)), gPoint)
                        ' TryCast returns Nothing for a result that is not a gPoint, which lets
                        ' the code fall through to the external device point.
                        If _mid IsNot Nothing Then Return New gPoint(_mid)
                    End If
                End If
                ' The fallback is the external device connection at the same index; an index past
                ' the end or an empty entry gives no anchor.
                If _connection >= _external_devices_b._connections.Length OrElse _external_devices_b._connections(_connection) Is Nothing Then Return Nothing
                Return New gPoint(_external_devices_b._connections(_connection))
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds one slot per switchboard position that has a supply; the result is empty when
        ''' there is no ref or the group is not a SwitchBoardOM.
        ''' </summary>
        Protected Overrides Function _db_label_slots() As List(Of KeyValuePair(Of Integer, String))
            Dim _slots As New List(Of KeyValuePair(Of Integer, String))
            If ref Is Nothing Then Return _slots
            Dim sbb As SwitchBoardOM = TryCast(ref.Group, SwitchBoardOM)
            If sbb Is Nothing Then Return _slots
            For Each sw As CircuitOM In sbb.Switchboards
                ' IndexOf returns the first match, so a switchboard listed twice gets the first
                ' position both times.
                Dim idx As Integer = sbb.Switchboards.IndexOf(sw)
                Dim supply As CircuitOM = sbb.Supplies(idx)
                If supply IsNot Nothing Then
                    Dim key As String = If(supply.TreeNode Is Nothing, Nothing, CType(supply.TreeNode, System.Windows.Forms.TreeNode).Name)
                    ' A supply whose tree node is named "S1" with supply index 2 gets the key
                    ' "S1@2"; a missing or empty name is passed on unchanged.
                    If Not String.IsNullOrEmpty(key) Then key = key & "@" & CStr(sbb.SuppliesIndexes(idx))
                    _slots.Add(New KeyValuePair(Of Integer, String)(idx, Receiver._db_label_key(key, idx)))
                End If
            Next
            Return _slots
        End Function

        ''' <summary>
        ''' Undo is recorded before the state changes, so the hidden state can be undone; the redraw
        ''' comes last, after the shapes are updated.
        ''' </summary>
        Public Sub _hide_powersources_side_b()
            _check_undo()
            _side_b_visible = vdFigure.VisibilityEnum.Invisible
            _set_side_b_visibility()
            _update()
        End Sub

        Public Sub _show_powersources_side_b()
            _check_undo()
            _side_b_visible = vdFigure.VisibilityEnum.Visible
            _set_side_b_visibility()
            _update()
        End Sub

        ''' <summary>
        ''' Only the exact Left and Right orientation types give False; a subclass of either fails
        ''' the type equality test and gives True.
        ''' </summary>
        Public Overrides ReadOnly Property StraightRunsAlongY As Boolean
            Get
                Dim _type As Type = Me._orientation.GetType
                If _type Is GetType(PelmeRa.Layouts.Algo.Left) Then Return False
                If _type Is GetType(PelmeRa.Layouts.Algo.Right) Then Return False
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Gives the orientation's runtime type name, for example "Left" for the Left type.
        ''' </summary>
        Public Overrides ReadOnly Property StraightSide As String
            Get
                Return Me._orientation.GetType.Name
            End Get
        End Property

        ''' <summary>
        ''' Moves the circuit's point so that one coordinate comes from the first conductor's start
        ''' (or from the point itself when align-only) and the other from top (or from the point
        ''' itself), then records the shift as a displacement, switches to manual mode and lays out
        ''' again.
        ''' </summary>
        Public Overrides Sub MakeStraightAlingment(top As gPoint, Optional AlighOnly As Boolean = False)
            ' The null-conditional access makes pl Nothing when conductor 0 is Nothing rather than
            ' throwing.
            Dim pl As PolyLine = TryCast(CType(ref.Tag, CircuitOM)(0UI)?.Internal, PolyLine)
            ' Without align-only, a missing polyline or one of one vertex or fewer leaves the
            ' symbol untouched; align-only always proceeds.
            If (pl Is Nothing OrElse Not pl._underlying_figure_from_source.VertexList.Count > 1) AndAlso Not AlighOnly Then Exit Sub
            Me._check_undo()
            Dim pf As gPoint = New gPoint(CType(ref.Tag, CircuitOM)(False))
            Dim pf2 As gPoint = New gPoint
            If Not AlighOnly Then pf2 = CType(CType(ref.Tag, CircuitOM)(0UI).Internal, PolyLine).StartOnDrawing()
            ' here we must have a rotated pf
            Dim px As Double
            If AlighOnly Then px = pf.x Else px = pf2.x
            Dim py As Double
            If top Is Nothing Then py = pf.y Else py = top.y
            ' Example for an up/down orientation: pf (10,20), conductor start (15,5) and top
            ' (0,40) give pf_new (15,40) and a displacement of (5,20).
            Dim pf_new As gPoint = New gPoint(px, py)
            Dim _type As Type = Me._orientation.GetType
            ' Left and Right run sideways, so the axes swap: with pf (10,20), start (15,5) and no
            ' top, pf_new is (10,5).
            If _type = GetType(PelmeRa.Layouts.Algo.Left) Then
                If AlighOnly Then px = pf.y Else px = pf2.y
                If top Is Nothing Then py = pf.x Else py = top.x
                pf_new = New gPoint(py, px)
            ElseIf _type = GetType(PelmeRa.Layouts.Algo.Right) Then
                If AlighOnly Then px = pf.y Else px = pf2.y
                If top Is Nothing Then py = pf.x Else py = top.x
                pf_new = New gPoint(py, px)
            End If
            CType(ref.Tag, CircuitOM)(False) = pf_new
            CType(ref.Tag, CircuitOM).Displacement(False) = (pf_new - pf)
            CType(ref.Tag, CircuitOM).IsManualMode = True
            CType(ref.Tag, CircuitOM).Update()
            ' The same Tag is also cast to LayoutOM here, so it must be both a CircuitOM and a
            ' LayoutOM; the cast is not guarded.
            CType(ref.Tag, LayoutOM)._RunLayout(True)
            CType(ref.Tag, CircuitOM).RaiseDrawConductor()
        End Sub

        ''' <summary>
        ''' Compares by reference across the external devices of every side-B way and stops at the
        ''' first match.
        ''' </summary>
        Public Overrides Function search_incomer_device(dev As BaseShape) As Boolean
            For i As Integer = 0 To Me._number_ways_b - 1
                For Each dev2 As BaseShape In Me._external_devices_b(i)
                    If dev2 Is dev Then Return True
                Next
            Next
            Return False
        End Function
        Public Overrides Function search_placeholder_device() As Boolean
            For i As Integer = 0 To Me._number_ways_b - 1
                For Each dev2 As BaseShape In Me._external_devices_b(i)
                    If TypeOf dev2 Is Placeholder Then Return True
                Next
            Next
            Return False
        End Function

        ''' <summary>
        ''' For each way, decides whether its supply is inactive and dims it with pen alpha 100, or
        ''' makes it opaque with 255; a pending print that shows inactive sources as active forces
        ''' 255 and an Update on each shape.
        ''' </summary>
        Public Sub FixInactiveColours(parallel As Boolean, printing As Boolean, Optional force_update As Boolean = False)
            Dim sbb As SwitchBoardOM = TryCast(ref.Group, SwitchBoardOM)
            If sbb Is Nothing Then Exit Sub
            For i As Integer = 0 To Me._number_ways_b - 1
                If sbb.Supplies.Length <= i Then Continue For
                If TryCast(sbb.Switchboards(i), SwitchBoardOM) Is Nothing Then Continue For
                'another consideration should be taken in presence of devices connected in parallel, in this case the line can become isactive=false
                Dim isinactive As Boolean = Not parallel AndAlso sbb.Switchboards.Modules.Length > 1 AndAlso (sbb.ActiveSwitchboard IsNot sbb.Switchboards(i) OrElse CType(sbb.Switchboards(i).TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing) AndAlso Not CType(sbb.ActiveSwitchboard.TreeNode, DistributionBoard).ParallelSwitches.Contains(CType(sbb.Switchboards(i).TreeNode, DistributionBoard))
                If ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive Then isinactive = False
                If isinactive Then
                    ' Tie is late bound; with no root container the null-conditional gives Nothing
                    ' and the way stays inactive.
                    Dim tie As Object = ref._obtain_root_container?.TieOfSlot(TryCast(sbb.Switchboards(i), SwitchBoardOM))
                    If tie IsNot Nothing AndAlso tie.SwitchesHidden Then isinactive = False
                End If
                For Each br As BaseShape In Me._devices_b(i)
                    If isinactive Then
                        br._pen_vdcolor.AlphaBlending = 100
                    Else
                        br._pen_vdcolor.AlphaBlending = 255
                    End If
                    CType(br, vdFigure).PenColor = br._pen_vdcolor
                    If force_update OrElse (ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive) Then br.Update()
                Next
                ' The first ClosedSwitch or OpenSwitch found decides the state for itself, for
                ' later external devices and for the conductor extensions: with an inactive way
                ' and the list [Fuse, ClosedSwitch, Cable], the Fuse is dimmed and the rest are
                ' opaque.
                Dim _found_open_switch As Boolean = False
                For Each br As BaseShape In Me._external_devices_b(i)
                    If _found_open_switch = False Then
                        If TypeOf br Is ClosedSwitch Then
                            isinactive = False
                            _found_open_switch = True
                        ElseIf TypeOf br Is OpenSwitch Then
                            isinactive = True
                            _found_open_switch = True
                        End If
                    End If
                    If ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive Then isinactive = False
                    If isinactive Then
                        br._pen_vdcolor.AlphaBlending = 100
                    Else
                        br._pen_vdcolor.AlphaBlending = 255
                    End If
                    ' Writing the colour back to PenColor applies the changed alpha to the figure.
                    CType(br, vdFigure).PenColor = br._pen_vdcolor
                    If force_update OrElse (ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive) Then br.Update()
                Next
                For Each c As BaseShape In Me._conductor_extensions_b(i)
                    If isinactive Then
                        c._pen_vdcolor.AlphaBlending = 100
                    Else
                        c._pen_vdcolor.AlphaBlending = 255
                    End If
                    CType(c, vdFigure).PenColor = c._pen_vdcolor
                    If force_update OrElse (ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive) Then c.Update()
                Next
                ' ElementAtOrDefault gives Nothing past the end, so a way with no conductor is
                ' skipped instead of throwing.
                If Not sbb.ConductorArray.ElementAtOrDefault(i) Is Nothing Then
                    Dim pl As PolyLine = CType(sbb.ConductorArray(i).Internal, PolyLine)
                    Dim c As Integer = If(isinactive, 100, 255)
                    ' The conductor is redrawn only when its alpha really changed, unless an
                    ' update is forced or printing overrides it.
                    Dim bRedraw As Boolean = pl._pen_vdcolor.AlphaBlending <> c
                    pl._pen_vdcolor.AlphaBlending = c
                    CType(pl, vdFigure).PenColor = pl._pen_vdcolor
                    ' The source figure gets the same pen so that both stay in step.
                    If pl._underlying_figure_from_source IsNot Nothing Then CType(pl._underlying_figure_from_source, vdFigure).PenColor = pl._pen_vdcolor
                    If force_update OrElse bRedraw OrElse (ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive) Then CType(pl, BaseShape).Update()
                End If
            Next
            ' Coupled devices are inactive only when the board's own tree node is not in a tree
            ' view.
            If _coupled_devices_a IsNot Nothing Then
                Dim isinactive As Boolean = CType(sbb.TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing
                If ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive Then isinactive = False
                For Each br As BaseShape In _coupled_devices_a(0)
                    If isinactive Then
                        br._pen_vdcolor.AlphaBlending = 100
                    Else
                        br._pen_vdcolor.AlphaBlending = 255
                    End If
                    CType(br, vdFigure).PenColor = br._pen_vdcolor
                    If force_update OrElse (ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive) Then br.Update()
                Next
            End If
            If _coupled_devices_b IsNot Nothing Then
                Dim isinactive As Boolean = CType(sbb.TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing
                If ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive Then isinactive = False
                For Each br As BaseShape In _coupled_devices_b(0)
                    If isinactive Then
                        br._pen_vdcolor.AlphaBlending = 100
                    Else
                        br._pen_vdcolor.AlphaBlending = 255
                    End If
                    CType(br, vdFigure).PenColor = br._pen_vdcolor
                    If force_update OrElse (ElectricalOMCommon.GlobalData.UnderSchematicPrint AndAlso ElectricalOMCommon.GlobalData.PrintInactiveSourcesAsActive) Then br.Update()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Ways with no supply entry, or whose supply is not a SingleSourceOM, are skipped, and
        ''' their shapes keep their current visibility.
        ''' </summary>
        Private Sub _set_side_b_visibility()
            Dim b As SwitchBoardOM = TryCast(ref.Group, SwitchBoardOM)
            If b Is Nothing Then Exit Sub
            For i As Integer = 0 To Me._number_ways_b - 1
                If b.Supplies.Length <= i Then Continue For
                If TryCast(b.Supplies(i), SingleSourceOM) Is Nothing Then Continue For
                If Me._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                    b.Supplies(i).Internal._set_show_supply()
                Else
                    b.Supplies(i).Internal._set_hide_supply()
                End If
                For Each br As BaseShape In Me._devices_b(i)
                    CType(br, vdFigure).visibility = Me._side_b_visible
                Next
                For Each br As BaseShape In Me._external_devices_b(i)
                    CType(br, vdFigure).visibility = Me._side_b_visible
                Next
                For Each conductor As BaseShape In Me._conductor_extensions_b(i)
                    CType(conductor, vdFigure).visibility = Me._side_b_visible
                Next
            Next
        End Sub
        ''' <summary>
        ''' The base class colours the symbol first; when only_symbol is False, every side-B list
        ''' and the coupled arrangements get the same colour too.
        ''' </summary>
        Public Overrides Sub _set_color(c As Color, Optional only_symbol As Boolean = False)
            MyBase._set_color(c, only_symbol)
            If Not only_symbol Then
                For i As Integer = 0 To Me._number_ways_b - 1
                    Dim local_list As LinkedList(Of BaseShape) = Me._devices_b(i)
                    For Each br As BaseShape In local_list
                        br._set_color(c)
                    Next
                    local_list = Me._external_devices_b(i)
                    For Each br As BaseShape In local_list
                        br._set_color(c)
                    Next
                    local_list = Me._conductor_extensions_b(i)
                    For Each br As BaseShape In local_list
                        br._set_color(c)
                    Next
                Next
                If Me._coupled_devices_a IsNot Nothing Then
                    For Each br As BaseShape In Me._coupled_devices_a(0)
                        br._set_color(c)
                    Next
                End If
                If Me._coupled_devices_b IsNot Nothing Then
                    For Each br As BaseShape In Me._coupled_devices_b(0)
                        br._set_color(c)
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Collects, per way, the devices that count for a single-line board: EmptyDevice, Incomer,
        ''' Bridge, Placeholder and plain Cable are left out, while SPDCable passes although it is a
        ''' cable.
        ''' </summary>
        Public Function getIncomerDevicesForSingleLineDB() As List(Of Object)
            Dim ls As New List(Of Object)
            For k As Integer = 0 To Me._number_ways_b - 1
                Dim _found_open_switch As Boolean = False
                For Each br As BaseShape In _devices_b(k)
                    If Not TypeOf br Is EmptyDevice AndAlso Not TypeOf br Is Incomer AndAlso Not TypeOf br Is Bridge AndAlso Not TypeOf br Is Placeholder AndAlso (Not TypeOf br Is Cable Or TypeOf br Is SPDCable) Then
                        ls.Add(br)
                    End If
                Next
                For Each br As BaseShape In _external_devices_b(k)
                    If Not TypeOf br Is EmptyDevice AndAlso Not TypeOf br Is Incomer AndAlso Not TypeOf br Is Bridge AndAlso Not TypeOf br Is Placeholder AndAlso (Not TypeOf br Is Cable Or TypeOf br Is SPDCable) Then
                        ' An OpenSwitch is not added and ends that way's external scan; anything
                        ' already collected for the way stays in the list.
                        If TypeOf br Is OpenSwitch Then
                            _found_open_switch = True
                            Exit For
                        Else
                            ls.Add(br)
                        End If
                    End If
                Next
                ' Past an open switch, the way's conductor extensions are left out.
                If _found_open_switch Then Continue For
                For Each br As BaseShape In _conductor_extensions_b(k)
                    If Not TypeOf br Is EmptyDevice AndAlso Not TypeOf br Is Incomer AndAlso Not TypeOf br Is Bridge AndAlso Not TypeOf br Is Placeholder AndAlso (Not TypeOf br Is Cable Or TypeOf br Is SPDCable) Then
                        ls.Add(br)
                    End If
                Next
            Next
            Return ls
        End Function

    End Class
End Namespace
