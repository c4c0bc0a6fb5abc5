' Extends the db board node with staged motor-inrush curves, the end-of-run overload check with
' its report text, undo-aware property setters and formatted property-grid values. getInrushSteps
' groups starting contributions by stage and gives each stage a base current from the rest of the
' board's load. getCumulativeInrushCurve turns each stage into a stepped time-current curve and,
' optionally, two polylines. OverloadRunToDevices walks down chains of single-child boards to the
' first protective devices and classifies what it finds; the report and applicability methods
' build on that result. The undo-aware setters push a ProperyUndoAction holding the old value
' before they overwrite it.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Namespace Global.ElectricalOMCommon
Partial Public Class db
    Inherits element
    Implements ISerializable

    ''' <summary>
    ''' Returns an empty list for null or empty input. One step is built per distinct Stage, in
    ''' ascending order.
    ''' </summary>
    Public Shared Function getInrushSteps(parts As List(Of InrushContribution), notStartedRunning As Double, boardIb As Double, Optional withPolylines As Boolean = True) As List(Of InrushStep)
        Dim res As New List(Of InrushStep)
        If parts Is Nothing OrElse parts.Count = 0 Then Return res
        ' Board current not explained by any listed contribution or by loads not yet started,
        ' clamped at zero. Example: boardIb 100, Running 10 (stage 1) and 20 (stage 2),
        ' notStartedRunning 5 gives 65.
        Dim remainingOnStep1 As Double = Math.Max(boardIb - parts.Sum(Function(p) p.Running) - notStartedRunning, 0.0)
        For Each s In parts.Select(Function(p) p.Stage).Distinct().OrderBy(Function(i) i)
            Dim st As New InrushStep With {.Number = s}
            st.Starting.AddRange(parts.Where(Function(p) p.Stage = s))
            ' The base counts every other stage as running, whether it is numbered before or after
            ' this one. With the example above, step 1 gets a base of 65+20=85 and step 2 gets
            ' 65+10=75.
            st.Base = remainingOnStep1 + parts.Where(Function(p) p.Stage <> s).Sum(Function(p) p.Running)
            st.Curve = getCumulativeInrushCurve(st.Starting, st.Base, withPolylines)
            res.Add(st)
        Next
        Return res
    End Function

    Public Shared Function getCumulativeInrushCurve(starting As List(Of InrushContribution), base As Double, Optional withPolylines As Boolean = True) As TimeAmparesCurve
        ' Returns Nothing rather than an empty curve, so getInrushSteps can store a null Curve
        ' only when a stage has no contributions.
        If starting Is Nothing OrElse starting.Count = 0 Then Return Nothing
        ' Sample times are in seconds and start at 0.01. The SortedSet removes duplicates and
        ' keeps the points in time order, which the stepped curve needs.
        Dim tSet As New SortedSet(Of Double) From {0.01}
        If starting.Exists(Function(p) p.PeakFactor > 1) Then
            tSet.Add(0.02)
            tSet.Add(0.05)
            tSet.Add(0.1)
        End If
        For Each p In starting
            Dim endT As Double = Math.Max(p.EndTime, 0.01)
            tSet.Add(endT)
            If p.Decay <> InrushDecay.None AndAlso endT > 0.01 Then
                If p.Duration > 0.01 Then tSet.Add(p.Duration)
                ' Decaying contributions get about 12 log-spaced samples per decade between 0.01
                ' and endT, and never fewer than 2 segments. For example, endT 1 gives ratio 100,
                ' so segs is 24; endT 0.02 gives ceil(3.61)=4, so three interior points are added.
                Dim segs As Integer = Math.Max(2, CInt(Math.Ceiling(12 * Math.Log10(endT / 0.01))))
                For i = 1 To segs - 1
                    tSet.Add(0.01 * (endT / 0.01) ^ (i / CDbl(segs)))
                Next
            End If
        Next
        ' pkT is the latest sample time, not the time of the largest current.
        Dim pkT As Double = tSet.Max
        Dim curveAt As Func(Of Double, Boolean, Double) = Function(t As Double, after As Boolean) base + starting.Sum(Function(p) p.CurrentAt(t, after))
        Dim tac As New TimeAmparesCurve With {.Key = getGUID(False), .HasSettings = False, .Earth = False, .IsMotor = True, .IsRelay = False, .Description = "Cumulative inrush", .MaxCurve = New List(Of CurvePoint)}
        Dim pkIndex As Integer = -1
        For Each t As Double In tSet
            Dim iAt As Double = curveAt(t, False)
            Dim iAfter As Double = curveAt(t, True)
            ' CurvePoint takes current as x and time as y, which the polyline code below relies on
            ' when it compares cp.y with pkT.
            tac.MaxCurve.Add(New CurvePoint(iAt, t))
            If t = pkT Then pkIndex = tac.MaxCurve.Count - 1
            ' When a contribution changes at t, a second point at the same time with the
            ' after-value draws a vertical step.
            If iAfter <> iAt Then tac.MaxCurve.Add(New CurvePoint(iAfter, t))
        Next
        ' Extends the curve to 10000 s at the current left flowing after the last sample time.
        tac.MaxCurve.Add(New CurvePoint(curveAt(pkT, True), 10000))
        If Not withPolylines Then Return tac
        Dim minI As Double = base
        For Each p In starting
            minI += p.Running
        Next
        ' pkIndex is always set, because pkT is in tSet. When the total running current is below
        ' 0.01, the max polyline stops at the last sample instead of carrying the after-step and
        ' the 10000 s tail.
        Dim lastKeep As Integer = If(minI < 0.01 AndAlso pkIndex >= 0, pkIndex, tac.MaxCurve.Count - 1)
        Dim ptMax As New Vertexes
        Dim pMotor As New Vertexes
        For i = 0 To tac.MaxCurve.Count - 1
            Dim cp = tac.MaxCurve(i)
            If i <= lastKeep Then ptMax.Add(TimeAmparesCurve.GetGpointFromCurvePoint(cp.x, cp.y))
            ' The motor polyline keeps only points up to the last sample time, so it never
            ' includes the 10000 s tail.
            If cp.y <= pkT Then pMotor.Add(TimeAmparesCurve.GetGpointFromCurvePoint(cp.x, cp.y))
        Next
        tac.PolylineMaxCurve = New vdPolyline(Nothing, ptMax)
        tac.PolylineMaxCurve.HighLight = True
        tac.PolylineMaxCurve.PenColor.SystemColor = System.Drawing.Color.Black
        tac.PolylineMotorCurve = New vdPolyline(Nothing, pMotor)
        Return tac
    End Function
    <Browsable(False)>
    Public Property BoardLocationWithUndo As String
        Get
            ' Reads the premises type description and shows an empty string when there are no
            ' premises settings.
            If Me.PremisesSettings Is Nothing Then Return ""
            Return If(Me.PremisesSettings.PremisesTypeDescription, "")
        End Get
        Set(value As String)
            ' Assignments are ignored when there are no premises settings. Null is stored as an
            ' empty string, and an undo entry is recorded only when the text actually changes.
            If Me.PremisesSettings IsNot Nothing Then
                If value Is Nothing Then value = ""
                Dim old As String = If(Me.PremisesSettings.PremisesTypeDescription, "")
                If old <> value Then
                    Me._add_undo_item(New Tree.ProperyUndoAction(Me, "BoardLocationWithUndo", old))
                    Me.PremisesSettings.PremisesTypeDescription = value
                End If
            End If
        End Set

    End Property

    ''' <summary>
    ''' This method and the two below return the same loads(key) entry and differ only in the
    ''' declared list type.
    ''' </summary>
    Public Function LoadValues(ByVal key As String) As List(Of Double)
        Return loads(key)
    End Function

    Public Function LoadFlags(ByVal key As String) As List(Of Boolean)
        Return loads(key)
    End Function


    Public Function LoadTypes(ByVal key As String) As List(Of EnumLoadTypeInDB)
        Return loads(key)
    End Function

    Public Property MotorStarterOverloadRelayId As String
        Get
            ' The getter never returns Nothing. The setter turns Nothing into an empty string and
            ' compares against the normalised old value.
            Return If(_MotorStarterOverloadRelayId, "")
        End Get
        Set(value As String)
            If value Is Nothing Then
                value = ""
            End If
            If If(_MotorStarterOverloadRelayId, "") <> value Then
                ' The undo entry stores the raw field, which may be Nothing, so an undo can
                ' restore an unset value.
                Me._add_undo_item(New Tree.ProperyUndoAction(Me, "MotorStarterOverloadRelayId", Me._MotorStarterOverloadRelayId))
                Me._MotorStarterOverloadRelayId = value
            End If
        End Set
    End Property

    Public Function OverloadRunApplies() As Boolean
        ' The end-of-run rule never applies to a board that has its own CPD or incomer device,
        ' when Allow433_2_2 is false, or when the board has no child nodes.
        If useCPD OrElse useIncomerSC OrElse Not Allow433_2_2() OrElse Nodes.Count = 0 Then Return False
        Return Me.OverloadAtEndPoint OrElse length <= 0 OrElse Not Me.UpsteamDeviceExistsForInn OrElse Me.SupplyOptionCoversRun()
    End Function

    Public Function SupplyOptionCoversRun() As Boolean
        Dim sup As supply = NoDeviceUpToSupply()
        Return sup IsNot Nothing AndAlso sup.OverloadByMainIncomerEffective()
    End Function

    ''' <summary>
    ''' Climbs through ancestor boards. It gives up on the first board that has a CPD or incomer
    ''' device, or after 200 levels. It returns the supply only when the first non-board ancestor is
    ''' a supply node.
    ''' </summary>
    Public Function NoDeviceUpToSupply() As supply
        Dim curr As Tree.TreeNode = [Parent]
        Dim guard As Integer = 0
        While curr IsNot Nothing AndAlso curr.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB
            Dim db As db = CType(curr, db)
            If db.useCPD OrElse db.useIncomerSC Then Return Nothing
            curr = curr.Parent
            guard += 1
            If guard > 200 Then Return Nothing
        End While
        If curr IsNot Nothing AndAlso curr.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
            Return CType(curr, supply)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns 0 without an incomer device. An adjustable device gives its Ir; otherwise the
    ''' nominal rating is scaled by the incomer's parallel-protection and derating factor.
    ''' </summary>
    Public Function IncomerDeviceRating() As Double
        Dim d As DeviceIn = DeviceInIncomerSC
        If d Is Nothing Then Return 0
        If d.HasSettings Then Return d.getIr(DeviceSettingsIncomer, False, False)
        Return d.Rating * getParallelProtectionWithDeratingIncomer()
    End Function

    ''' <summary>
    ''' The result has no devices when the walk ends on an empty board, a voltage, DC or inverter
    ''' change, a busbar trunking section, a child without a protective device, or after 200 levels.
    ''' </summary>
    Public Function OverloadRunToDevices() As OverloadRun
        Dim run As New OverloadRun
        ' Run length starts with this board's own conductor. Hidden conductors count as 0 and
        ' negative lengths are clamped.
        run.RunLength = If(HideConductor, 0.0, Math.Max(0.0, length))
        Dim cur As db = Me
        Dim guard As Integer = 0
        Dim outs As List(Of element)
        Dim nextEl As element
        Do
            guard += 1
            If guard > 200 Then Return run
            outs = cur._overload_run_outgoing()
            If outs.Count = 0 Then Return run
            For Each o In outs
                ' Any outgoing circuit at a different phase voltage, DC state or inverter load
                ' ends the run without devices. It is marked as Branches if there were several
                ' outgoing circuits.
                If o.VoltsPhase <> cur.VoltsPhase OrElse o.DC <> cur.DC OrElse o.InverterLoad Then
                    If outs.Count > 1 Then run.Kind = OverloadRunKind.Branches
                    Return run
                End If
            Next
            If outs.Count <> 1 Then Exit Do
            nextEl = outs(0)
            ' Short-circuit order matters: the db cast is reached only when nextEl is a DB node.
            If nextEl.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.DB OrElse nextEl.useCPD OrElse CType(nextEl, db).useIncomerSC Then
                If Not _has_overload_device(nextEl) Then Return run
                run.Kind = OverloadRunKind.SingleDevice
                run.VoltStep = cur.getVoltStep(nextEl)
                ' The device rating is scaled by the voltage step between boards and rounded to 2
                ' decimals, and it becomes Inn directly.
                Dim rating As Double = Math.Round(_overload_device_rating(nextEl) * run.VoltStep, 2)
                run.Devices.Add(nextEl)
                run.Ratings.Add(rating)
                run.Inn = rating
                Return run
            End If
            ' A board with no device of its own passes the run through, adding its conductor
            ' length before the walk continues from it.
            Dim nextDb As db = CType(nextEl, db)
            If nextDb.BusBarTrunkingSection Then Return run
            run.Through.Add(nextDb)
            run.RunLength += If(nextDb.HideConductor, 0.0, Math.Max(0.0, nextDb.length))
            cur = nextDb
        Loop
        For Each o In outs
            ' With several outgoing circuits, every one must be a board with its own overload
            ' device; otherwise the run is Branches with no devices.
            If o.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.DB OrElse Not _has_overload_device(o) Then
                run.Kind = OverloadRunKind.Branches
                Return run
            End If
        Next
        If _in_one_parallel_group(outs) Then
            run.Kind = OverloadRunKind.ParallelFeeds
        ElseIf _feeds_of_one_board(outs) Then
            run.Kind = OverloadRunKind.InterlockedFeeds
        Else
            run.Kind = OverloadRunKind.Branches
            Return run
        End If
        Dim total As Double = 0
        Dim largest As Double = 0
        For Each o In outs
            ' VoltStep is overwritten for each feed, so after the loop it holds the last feed's
            ' value.
            run.VoltStep = cur.getVoltStep(o)
            Dim rating As Double = Math.Round(_overload_device_rating(o) * run.VoltStep, 2)
            run.Devices.Add(o)
            run.Ratings.Add(rating)
            total += rating
            largest = Math.Max(largest, rating)
        Next
        ' Parallel feeds share the load, so their ratings add. Interlocked feeds run one at a
        ' time, so the largest is used. For example, 100A and 125A give 225A in parallel and 125A
        ' interlocked.
        run.Inn = If(run.Kind = OverloadRunKind.ParallelFeeds, Math.Round(total, 2), largest)
        Return run
    End Function

    Private Function _overload_run_inn() As Double
        Dim run As OverloadRun = OverloadRunToDevices()
        ' Returns 0 when the run found no devices, so Inn is not used without devices behind it.
        If Not run.HasDevices Then Return 0
        Return run.Inn
    End Function

    Private Function _overload_run_outgoing() As List(Of element)
        Dim outs As New List(Of element)
        For Each n As Tree.TreeNode In Nodes
            ' Spares are resolved to the board they feed. Other children are excluded if they are
            ' SPDs, local spares, or of kind "999" or "1000". Each element appears only once.
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                Dim fed As db = _feed_of_spare(CType(n, spare))
                If fed IsNot Nothing AndAlso Not outs.Contains(fed) Then
                    outs.Add(fed)
                End If
            ElseIf TypeOf n Is element Then
                Dim el As element = CType(n, element)
                If Not el.SPD AndAlso Not el.IsSpareLocal AndAlso el.kind <> "999" AndAlso el.kind <> "1000" AndAlso Not outs.Contains(el) Then
                    outs.Add(el)
                End If
            End If
        Next
        Return outs
    End Function

    Private Shared Function _feed_of_spare(sp As spare) As db
        ' Only auto-node spares and spares occupied by a switchboard can feed a board. The
        ' Switchboard and TreeNode lookups are late-bound, and any exception gives Nothing, as
        ' does a TreeNode that is not a db.
        If Not sp._auto_node AndAlso Not sp.OccupiedBySwitchboard Then Return Nothing
        Try
            Dim swb As Object = sp.Switchboard
            If swb Is Nothing Then Return Nothing
            Return TryCast(swb.TreeNode, db)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Shared Function _has_overload_device(c As element) As Boolean
        ' A circuit with a CPD needs a DeviceInSC. Otherwise only a board with an incomer device
        ' counts.
        If c.useCPD Then Return c.DeviceInSC IsNot Nothing
        Return c.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(c, db).useIncomerSC AndAlso CType(c, db).DeviceInIncomerSC IsNot Nothing
    End Function

    ''' <summary>
    ''' Callers reach this only after _has_overload_device returned True, so DeviceInSC is present
    ''' on the CPD path and c is a db on the incomer path.
    ''' </summary>
    Private Shared Function _overload_device_rating(c As element) As Double
        If c.useCPD Then
            Dim d As DeviceIn = c.DeviceInSC
            Return If(d.HasSettings, d.getIr(c.DeviceSettings, False, False), d.Rating) * c.getParallelProtectionWithDerating()
        End If
        Return CType(c, db).IncomerDeviceRating()
    End Function

    Private Shared Function _in_one_parallel_group(outs As List(Of element)) As Boolean
        ' All entries are boards at this point. They form one parallel group only if the first
        ' board's _ParallelSwitches has at least two members and contains every feed.
        Dim group As List(Of db) = CType(outs(0), db)._ParallelSwitches
        If group Is Nothing OrElse group.Count < 2 Then Return False
        For Each o In outs
            If Not group.Contains(CType(o, db)) Then Return False
        Next
        Return True
    End Function

    Private Shared Function _feeds_of_one_board(outs As List(Of element)) As Boolean
        Try
            ' The check is late-bound: every feed's Tag must be the same reference as an item in
            ' the first feed's owner Switchboards collection. A missing owner or Tag, or any
            ' exception, gives False.
            Dim owner As Object = outs(0).Tag
            If owner Is Nothing Then Return False
            Dim boards As Object = owner.Switchboards
            If boards Is Nothing Then Return False
            For Each o In outs
                Dim t As Object = o.Tag
                If t Is Nothing Then Return False
                Dim found As Boolean = False
                For Each b As Object In boards
                    If b Is t Then
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then Return False
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string for any other core regulation, which makes OverloadRunReportText
    ''' return an empty string too.
    ''' </summary>
    Public Shared Function OverloadRunRegulationText() As String
        Select Case GlobalData.CoreRegulation
            Case GlobalData.EnumCoreRegulation.BS7671
                Return "Reg 433.2.2"
            Case GlobalData.EnumCoreRegulation.IEC60364
                Return "IEC 60364-4-43 433.2.2"
            Case GlobalData.EnumCoreRegulation.AS_NZS3000
                Return "AS/NZS 3000"
            Case Else
                Return ""
        End Select
    End Function

    Public Shared Function ShortDeviceText(d As DeviceIn, s As List(Of DeviceIn.DeviceSettingContainer)) As String
        If d Is Nothing Then Return ""
        ' Uses the device family name when there is one, otherwise the description with
        ' manufacturer, followed by the report rating in amps. Adjustable devices also get their
        ' Ir rounded to 2 decimals.
        Dim text As String = If(d.DeviceFamelyParent IsNot Nothing, d.DeviceFamelyParent.Name, d.DescriptionWithManufacturer) & " " & d.RatingForReport(s) & "A"
        If d.HasSettings Then
            text = text & " (Ir " & Math.Round(d.getIr(s, False, False), 2) & "A)"
        End If
        Return text
    End Function

    Private Shared Function _board_name(c As element) As String
        Dim name As String = If(c.Text, "").Trim()
        ' Removes a leading bracketed prefix, so "[DB1] Kitchen" becomes "Kitchen". Names without
        ' a closing bracket are kept as they are.
        If name.StartsWith("[") AndAlso name.IndexOf("]"c) > 0 Then
            name = name.Substring(name.IndexOf("]"c) + 1).Trim()
        End If
        Return name
    End Function

    Public Function OverloadRunReportText() As String
        Dim run As OverloadRun = OverloadRunUsed
        If run Is Nothing OrElse Not run.HasDevices Then Return ""
        Dim reg As String = OverloadRunRegulationText()
        If reg = "" Then Return ""
        Dim names As New List(Of String)
        Dim allIncomers As Boolean = True
        For Each dev In run.Devices
            Dim nm As String = _board_name(dev)
            If Not names.Contains(nm) Then names.Add(nm)
            ' The "incomer" suffix is added only when no device in the run uses a CPD. It is
            ' plural when there is more than one device.
            If dev.useCPD Then allIncomers = False
        Next
        Dim sb As New System.Text.StringBuilder
        sb.Append(reg).Append(" (end of run")
        ' The via list and the run length appear only when the run passed through intermediate
        ' boards.
        If run.Through.Count > 0 Then
            sb.Append(", via ").Append(String.Join(", ", run.Through.Select(Function(j) _board_name(j)))).Append(", ").Append(Math.Round(run.RunLength, 1)).Append("m")
        End If
        sb.Append("): ").Append(String.Join(", ", names)).Append(If(allIncomers, If(run.Devices.Count > 1, " incomers", " incomer"), ""))
        Dim texts As New List(Of String)
        For Each dev In run.Devices
            If dev.useCPD Then
                texts.Add(ShortDeviceText(dev.DeviceInSC, dev.DeviceSettings))
            Else
                texts.Add(ShortDeviceText(CType(dev, db).DeviceInIncomerSC, CType(dev, db).DeviceSettingsIncomer))
            End If
        Next
        sb.Append(vbCrLf)
        Select Case run.Kind
            Case OverloadRunKind.ParallelFeeds
                ' Identical parallel devices are shown as a count, for example "2 x ... = 200A".
                ' Mixed devices are joined with " + " before the total Inn.
                If texts.Distinct().Count() = 1 Then
                    sb.Append(texts.Count).Append(" x ").Append(texts(0))
                Else
                    sb.Append(String.Join(" + ", texts))
                End If
                sb.Append(" = ").Append(run.Inn).Append("A")
            Case OverloadRunKind.InterlockedFeeds
                sb.Append("Largest of ").Append(String.Join(" / ", texts.Distinct())).Append(" (not paralleled)")
            Case Else
                ' Single-device runs have exactly one entry, so texts(0) exists once HasDevices
                ' has passed.
                sb.Append(texts(0))
        End Select
        Return sb.ToString()
    End Function

    Public Property PredefWays As PredefinedWays
        Get
            Return _PredefWays
        End Get
        Set(value As PredefinedWays)
            ' Unlike the string setters, this one records an undo entry on every assignment, even
            ' when the value does not change.
            Me._add_undo_item(New Tree.ProperyUndoAction(Me, "PredefWays", Me._PredefWays))
            Me._PredefWays = value
        End Set
    End Property

    Public ReadOnly Property EnableWayRules As Boolean
        Get
            ' Way rules are off whenever no predefined ways are set.
            Return _PredefWays IsNot Nothing AndAlso _PredefWays._enable_way_rules
        End Get
    End Property

    ''' <summary>
    ''' Creates one default rule per child node, so the list index matches the node index.
    ''' </summary>
    Public Shared Function InitWayRules(ByVal db As db) As List(Of WayRule)
        Dim l As New List(Of WayRule)()
        For i As Integer = 0 To db.Nodes.Count - 1
            l.Add(WayRule.CreateWayRule())
        Next
        Return l
    End Function

    Public Property InvProperties As InverterProperties
        Get
            Return Me._InvProperties
        End Get
        Set(value As InverterProperties)
            Me._add_undo_item(New Tree.ProperyUndoAction(Me, "InvProperties", Me._InvProperties))
            Me._InvProperties = value
        End Set
    End Property

    Public Overrides ReadOnly Property TreeNodeType As Tree.TreeNode.EnumTreeNodeType
        Get
            ' Always reports DB. The walk and classification code depends on this before casting
            ' nodes to db.
            Return Tree.TreeNode.EnumTreeNodeType.DB
        End Get
    End Property

    Public Function getEffectiveDBForLoadCalcs() As db
        ' A coupled switchboard whose active supply is a board hands load calculations to its
        ' Tag's coupler node. Every other board uses itself.
        If Me.isSwitchboard AndAlso Me.Tag IsNot Nothing AndAlso Me.Tag.IsCoupled AndAlso Me.Tag.ActiveSupply IsNot Nothing AndAlso TypeOf Me.Tag.ActiveSupply.TreeNode Is db Then
            Dim swb = Me.Tag
            If swb IsNot Nothing AndAlso TypeOf swb.TreeNode Is db Then
                Return swb.getEffectiveCouplerTreeNodeForLoadCalcs()
            End If
        End If
        Return Me

    End Function

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Design current")>
    <System.ComponentModel.DescriptionAttribute("Design current")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("Ib")>
    Public ReadOnly Property InfoIbDB() As String
        Get
            ' With several parallel sources the total is shown. For example, 2 × 40.1234 is
            ' rounded to 80.247 and formatted as "80.25A".
            If Me.ParallelSourcesCount > 1 Then
                Return Math.Round(Me.ParallelSourcesCount * Me.Ib, 3).ToString("F2") & "A"
            End If
            Return myRound(Me.Ib, 3).ToString("F2") & "A"

        End Get
    End Property


    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Design current")>
    <System.ComponentModel.TypeConverterAttribute(GetType(YesNoConverter))>
    <System.ComponentModel.DescriptionAttribute("Sizing Load Current is the sum of the total demand continuous and non-continuous loads including spare")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("Sizing Load")>
    Public Overridable Shadows ReadOnly Property InfoNECDesignCurrent() As String
        Get
            ' nec_total_load is rounded to 3 decimals, then displayed with 2.
            Return myRound(Me.nec_total_load, 3).ToString("F2") & "A"
        End Get
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Design current")>
    <System.ComponentModel.DescriptionAttribute("Running Load")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("Load Current")>
    Public ReadOnly Property InfoNECIbDB() As String
        Get
            ' Shows the same text as InfoIbDB, including the multiplication for parallel sources.
            Return Me.InfoIbDB
        End Get
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("Design current")>
    <System.ComponentModel.DescriptionAttribute("The load current of the equipment")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("Load Current")>
    Public Overrides Property InfoNECLoadCurrent() As String
        Get
            ' Read-only in practice: the getter mirrors InfoIbDB and the setter discards the
            ' value.
            Return Me.InfoIbDB
        End Get
        Set(value As String)

        End Set
    End Property


    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("Design current")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("cosφ")>
    Public Overrides Property InfoPf() As String
        Get
            ' The power factor is shown with 2 decimals, and the setter discards input.
            Return myRound(Me.pf, 2).ToString("F2")
        End Get
        Set(value As String)

        End Set
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Fault currents")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("5.Max 1ph end point")>
    Public ReadOnly Property Max1phPhFaultProperty As String
        Get
            ' Amps are converted to kA at 2 decimals, so 12345 is shown as "12.35 kA".
            Return Math.Round(Me.MaxIsc1Ph / 1000, 2) & " kA"
        End Get
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Fault currents")>
    <System.ComponentModel.DefaultValueAttribute("")>
    <System.ComponentModel.DisplayName("6.Max Ph-Ph end point")>
    Public ReadOnly Property MaxPhPhFaultProperty As String
        Get
            ' Uses the same amps-to-kA conversion for the phase-to-phase maximum.
            Return Math.Round(Me.MaxIscPhPh / 1000, 2) & " kA"
        End Get
    End Property

End Class

End Namespace
