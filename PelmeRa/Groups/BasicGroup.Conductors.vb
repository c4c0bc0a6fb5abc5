' Maps each child circuit's position under a parent tree node to a way index on a board, and lists
' the free ways that can take a new single- or three-phase circuit. It also forwards conductor,
' phase and contact-device operations to the wrapped source after recording undo state. The index
' functions walk the earlier siblings, adding 1 for each single-phase node and 3 for any other.
' When alternation is active they switch between two counters each time a run reaches the parent's
' phase count. _indexes_available turns those indexes into WayInformation records. Conductor
' drawing and layout requests go to the effective layout group, and each can be suspended by a
' Guid token that only its holder can release.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Runtime.Serialization
Imports MiviTro.Geometry

Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), ISerializable, ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles


        ''' <summary>
        ''' Computes the same way index as the non-shift version, except that the caller's
        ''' _alternating flag decides whether alternation applies, instead of the parent's kind().
        ''' </summary>
        Public Overridable Function _find_real_index_from_node_index_internal_for_shift(index As Integer, parent As Tree.TreeNode, _alternating As Boolean) As UInteger
            ' kind is the parent's phase width: 3 by default, and 1 for a single-phase supply, a
            ' single-phase element or a DB with _TransformerInverter set.
            Dim kind As UInt32 = 3
            If (parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply AndAlso CType(parent, ElectricalOMCommon.supply).type = Electrical.TypeMeasurement.SingleP) OrElse (TypeOf parent Is ElectricalOMCommon.element AndAlso CType(parent, ElectricalOMCommon.element).type = Electrical.TypeMeasurement.SingleP) OrElse (parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(parent, ElectricalOMCommon.db)._TransformerInverter) Then
                kind = 1
            End If
            Dim _kind As UInt32
            If TypeOf parent.ExtendedTag Is SingleSourceOM Then
            Else
                _kind = CType(parent, ElectricalOMCommon.element).kind()
            End If
            Dim res As UInt32
            Dim alternating As Boolean
            Dim current_index As UInt32
            Dim index1, index2 As UInteger
            ' Only siblings before the target are counted. With _alternating False and earlier
            ' siblings single, three, single, index1 ends at 1+3+1 = 5.
            For i As Integer = 0 To index - 1
                If CType(parent.Nodes(i), ElectricalOMCommon.element).type = Electrical.TypeMeasurement.SingleP Then
                    If Not alternating Then
                        index1 += 1
                    Else
                        index2 += 1
                    End If
                    current_index += 1
                Else
                    If Not alternating Then
                        index1 += 3
                    Else
                        index2 += 3
                    End If
                    current_index += 3
                End If
                ' current_index counts the width of the current run, and the counter flips only
                ' when it equals kind exactly. With kind 1, every node flips it: three earlier
                ' single-phase siblings leave alternating True with index2 = 1.
                If _alternating Then
                    If current_index = kind Then
                        alternating = Not alternating
                        current_index = 0 'this resets it!
                    End If
                End If
            Next
            If alternating Then
                ' Ways on the second side are offset by half the DB's way capacity times kind, so
                ' the parent must be a db whenever alternating ends True. Because / yields a
                ' Double, the sum is rounded to the nearest even integer on assignment. For
                ' example, index2 1 and ways_value 12 with kind 1 give 1 + 6 = 7.
                res = index2 + CType(parent, ElectricalOMCommon.db).ways_value * kind / 2
            Else
                res = index1
            End If
            Return res
        End Function

        ''' <summary>
        ''' Alternation here is switched on by the parent itself: only when its element kind() is 1
        ''' or 2. A parent whose ExtendedTag is a SingleSourceOM counts as kind 0 and never
        ''' alternates.
        ''' </summary>
        Public Overridable Function _find_real_index_from_node_index_internal(index As Integer, parent As Tree.TreeNode) As UInteger Implements Primitives.GroupOM._find_real_index_from_node_index_internal
            Dim kind As UInt32

            kind = 3
            Dim alternating As Boolean
            Dim current_index As UInt32
            Dim index1, index2 As UInteger

            ' In this version the transformer-inverter DB test sits inside the element branch, so
            ' it applies only when the parent is also an element.
            If (parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply AndAlso CType(parent, ElectricalOMCommon.supply).type = Electrical.TypeMeasurement.SingleP) OrElse (TypeOf parent Is ElectricalOMCommon.element AndAlso (CType(parent, ElectricalOMCommon.element).type = Electrical.TypeMeasurement.SingleP OrElse (parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(parent, ElectricalOMCommon.db)._TransformerInverter))) Then
                kind = 1
            End If

            Dim single_phase As Boolean
            Dim _kind As UInt32

            If TypeOf parent.ExtendedTag Is SingleSourceOM Then
                _kind = 0
            Else
                ' The parent is cast to element here, so any parent whose tag is not a
                ' SingleSourceOM must be an element.
                _kind = CType(parent, ElectricalOMCommon.element).kind()
            End If

            If _kind = 1 Or _kind = 2 Then
                single_phase = True
            End If

            ' Each earlier sibling is cast to element, so every child of the parent must be an
            ' element for the walk to succeed.
            For i As Integer = 0 To index - 1
                If CType(parent.Nodes(i), ElectricalOMCommon.element).type = Electrical.TypeMeasurement.SingleP Then
                    If Not alternating Then
                        index1 += 1
                    Else
                        index2 += 1
                    End If
                    current_index += 1
                Else
                    If Not alternating Then
                        index1 += 3
                    Else
                        index2 += 3
                    End If
                    current_index += 3
                End If

                If single_phase Then
                    If current_index = kind Then
                        alternating = Not alternating
                        current_index = 0 'this resets it!
                    End If
                End If
            Next
            Dim res As UInt32
            If alternating Then
                res = index2 + CType(parent, ElectricalOMCommon.db).ways_value * kind / 2
            Else
                res = index1
            End If
            Return res
        End Function
        Public Overridable Function _find_real_index_from_node_index_for_shift(node As Tree.TreeNode, parent As Tree.TreeNode, Optional _alternating As Boolean = False) As UInteger
            ' If node is not among parent's children, IndexOf gives -1, the loop in the callee
            ' does not run, and the result is 0.
            Dim index As Integer = parent.Nodes.IndexOf(node)
            Return _find_real_index_from_node_index_internal_for_shift(index, parent, _alternating)
        End Function
        Public Overridable Function _find_real_index_from_node_index(node As Tree.TreeNode, parent As Tree.TreeNode) As UInteger Implements Primitives.GroupOM._find_real_index_from_node_index
            Dim index As Integer = parent.Nodes.IndexOf(node)
            Return _find_real_index_from_node_index_internal(index, parent)
        End Function

        ''' <summary>
        ''' Builds the list of ways a new circuit could occupy under this group's tree node. Spares
        ''' already occupied by a switchboard are skipped.
        ''' </summary>
        Public Function _indexes_available(_three_phase As Boolean) As WayInformation() Implements Primitives.GroupOM._indexes_available
            Dim parent As Tree.TreeNode = TreeNode
            Dim nodes As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection = parent.Nodes
            Dim ways As New List(Of WayInformation)
            For Each _node As Tree.TreeNode In nodes
                Dim _spare As ElectricalOMCommon.element = TryCast(_node, ElectricalOMCommon.element)
                If _spare IsNot Nothing AndAlso _spare.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare AndAlso Not DirectCast(_spare, ElectricalOMCommon.spare).OccupiedBySwitchboard Then
                    Dim valid As Boolean = True
                    If _three_phase Then
                        valid = False
                        Dim index As Integer = _spare.Index
                        ' A three-phase request accepts a spare only if it is Sienna-coloured and
                        ' the two nodes that follow it (found through the spare's own Index) are
                        ' also spares, giving three consecutive free ways.
                        If _spare.Color = System.Drawing.Color.Sienna Then
                            If nodes.Count > index + 2 AndAlso nodes(index + 1).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare AndAlso nodes(index + 2).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                                'this is enough
                                valid = True
                            End If
                        End If
                    End If
                    If valid Then
                        ' Each record carries the real way index, whether this group is
                        ' single-phase, the phase derived from the spare's colour, whether the
                        ' request was single-phase, and the spare node itself.
                        ways.Add(New WayInformation(_find_real_index_from_node_index(_node, parent), _single_ph(), ElectricalOMCommon.element._phase_from_color(_spare.Color), Not _three_phase, _spare))
                    End If
                ElseIf _node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                    ' FC nodes of kind "1000" without an SPD also count as available, but only
                    ' when their measurement type matches the requested phase count.
                    Dim _supply As ElectricalOMCommon.element = _node
                    If _supply.kind = "1000" AndAlso Not _supply.SPD Then
                        Dim c_supply As ElectricalOMCommon.element = _node
                        ' AndAlso binds tighter than OrElse, so this reads as (three-phase node
                        ' and three-phase request) or (single-phase node and single-phase
                        ' request).
                        If c_supply.type = Electrical.TypeMeasurement.ThreeP AndAlso _three_phase OrElse c_supply.type = Electrical.TypeMeasurement.SingleP AndAlso Not _three_phase Then
                            ways.Add(New WayInformation(_find_real_index_from_node_index(_node, parent), _single_ph(), ElectricalOMCommon.element._phase_from_color(_spare.Color), Not _three_phase, _spare))
                        End If
                    End If
                End If
            Next
            If _three_phase Then
                ' Three-phase results are kept only when they start on a multiple of 3. Ways 0, 3
                ' and 6 pass, while way 4 is dropped.
                Return ways.Where(Function(_way_information)
                                      Return _way_information._index Mod 3 = 0
                                  End Function).ToArray
            End If
            Return ways.ToArray
        End Function
        ''' <summary>
        ''' Maps a way index to a line phase by idx Mod 3: remainder 0 gives L1, 1 gives L2 and 2
        ''' gives L3. Index 7 therefore yields L2. The node is read late-bound through Object, and
        ''' the returned phase depends only on idx.
        ''' </summary>
        Protected Overridable Function _find_phase_from_index(node As Tree.TreeNode, idx As UInteger) As ElectricalOMCommon.Elements.Phase
            Dim _node As Object = node
            If idx Mod 3 = 0 Then
                If _node.type = Electrical.TypeMeasurement.SingleP Then
                    Return ElectricalOMCommon.Elements.Phase.L1
                End If
                Return ElectricalOMCommon.Elements.Phase.L1
            ElseIf idx Mod 3 = 1 Then
                If _node.type = Electrical.TypeMeasurement.SingleP Then
                    Return ElectricalOMCommon.Elements.Phase.L2
                End If
                Return ElectricalOMCommon.Elements.Phase.L2
            Else
                If _node.type = Electrical.TypeMeasurement.SingleP Then
                    Return ElectricalOMCommon.Elements.Phase.L3
                End If
                Return ElectricalOMCommon.Elements.Phase.L3
            End If
        End Function
        Public ReadOnly Property EnumerateGroupItems As IEnumerator
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' True when the circuit sits on one line phase (L1, L2 or L3), and False for any other
        ''' Phase value.
        ''' </summary>
        Public Function _single_ph() As Boolean Implements Primitives.GroupOM._single_ph
            Return Phase = ElectricalOMCommon.Elements.Phase.L1 Or Phase = ElectricalOMCommon.Elements.Phase.L2 Or Phase = ElectricalOMCommon.Elements.Phase.L3
        End Function
        Public Overridable Function Incomer() As VDFTypes.Conductor Implements CircuitOM.Incomer
            Return Source.Incomer
        End Function
        ''' <summary>
        ''' The phase lives on the source object, and the setter records undo state before changing
        ''' it.
        ''' </summary>
        Public Property Phase As ElectricalOMCommon.Elements.Phase Implements CircuitOM.Phase
            Get
                Return CInt(Source.Phase)
            End Get
            Set(ByVal value As ElectricalOMCommon.Elements.Phase)
                _check_undo()
                Source.Phase = value
            End Set
        End Property

        ''' <summary>
        ''' Both delete operations snapshot for undo first and then let the source remove the
        ''' conductors.
        ''' </summary>
        Public Sub DeleteConductors() Implements CircuitOM.DeleteConductors
            _check_undo()
            Source.DeleteConductors()
        End Sub
        Public Sub DeleteConductor(_index As UInt32) Implements Primitives.CircuitOM.DeleteConductor
            _check_undo()
            Source.DeleteConductor(_index)
        End Sub

        ''' <summary>
        ''' These three properties expose the group's atom and switchboard containers through the
        ''' CircuitOM interface. Cleanup walks the same containers.
        ''' </summary>
        Public ReadOnly Property List As BasicContainer(Of CircuitOM) Implements CircuitOM.List
            Get
                Return Atoms
            End Get
        End Property
        Public ReadOnly Property ListSwitchboards As BasicContainer(Of CircuitOM) Implements CircuitOM.ListSwitchboards
            Get
                Return ManagedSwitchboards
            End Get
        End Property
        Public ReadOnly Property ListAllSwitchboards As BasicContainer(Of CircuitOM) Implements CircuitOM.ListAllSwitchboards
            Get
                Return AllSwitchboards
            End Get
        End Property
        Public Sub _DrawGrips() Implements CircuitOM._DrawGrips
            _source._DrawGrips()
        End Sub
        ''' <summary>
        ''' Snapshots for undo, then detaches every atom and every managed switchboard from the
        ''' given layout group.
        ''' </summary>
        Public Overridable Sub Cleanup(group As LayoutOM) Implements Primitives.BaseOM.Cleanup
            _check_undo()
            For Each item In Atoms
                item.RemoveFigureToGroup(group)
            Next
            For Each item In ManagedSwitchboards
                item.RemoveFigureToGroup(group)
            Next
        End Sub
        Public Overridable Sub AddFigureToGroup(group As Primitives.LayoutOM) Implements Primitives.CircuitOM.AddFigureToGroup
        End Sub
        Public Overridable Sub RemoveFigureToGroup(group As Primitives.LayoutOM) Implements Primitives.CircuitOM.RemoveFigureToGroup
        End Sub
        ''' <summary>
        ''' Reads go through the source's default indexer, while writes record undo and go through
        ''' its Conductor property.
        ''' </summary>
        Public Overridable Property Conductor(index As UInteger) As ConductorOM Implements CircuitOM.Conductor
            Get
                Return _source(index)
            End Get
            Set(value As ConductorOM)
                _check_undo()
                _source.Conductor(index) = value
            End Set
        End Property

        Public Overridable ReadOnly Property ConductorArray() As ConductorOM() Implements CircuitOM.ConductorArray
            Get
                Return Source.ConductorArray
            End Get
        End Property
        Public ReadOnly Property IsBusBar() As Boolean
            Get
                Return TypeOf Me Is BusBarOM
            End Get
        End Property
        Public WriteOnly Property c_Origin As gPoint Implements CircuitOM.c_Origin
            Set(value As gPoint)
                Source.c_Origin = value
            End Set
        End Property
        Protected Overridable Function _effective_group() As Primitives.LayoutOM
            Return Group
        End Function
        ''' <summary>
        ''' The interface member forwards to the overridable function, so subclasses can redirect
        ''' which layout group receives drawing and layout requests.
        ''' </summary>
        Private Function __effective_group() As Primitives.LayoutOM Implements GroupOM._effective_group
            Return _effective_group()
        End Function
        ''' <summary>
        ''' The draw lock is released only by the token handed out when it was taken. A different
        ''' token leaves the lock in place.
        ''' </summary>
        Public Overridable Sub EnableRaiseDrawConductor(_guid As Guid) Implements Primitives.GroupOM.EnableRaiseDrawConductor
            If _no_raise_draw_conductor_lock IsNot Nothing AndAlso _guid.Equals(_no_raise_draw_conductor_lock) Then
                _no_raise_draw_conductor_lock = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Only a caller that finds the lock free receives a fresh token. Callers arriving while it
        ''' is held do not get the lock's token, so they cannot release it.
        ''' </summary>
        Public Overridable Function DisableRaiseDrawConductor() As Guid Implements Primitives.GroupOM.DisableRaiseDrawConductor
            If _no_raise_draw_conductor_lock Is Nothing Then
                _no_raise_draw_conductor_lock = Guid.NewGuid
                Return _no_raise_draw_conductor_lock
            End If
        End Function
        Public Overridable Sub _RaiseDrawConductor()
            ' Drawing happens only when the effective group exists and shares this group's layer.
            ' Manual mode and auto mode use different drawing routines on that group.
            If _effective_group() IsNot Nothing AndAlso _effective_group().Layer Is Layer Then
                If IsManualMode Then
                    _effective_group.DrawConductorGroups(Me)
                Else
                    _effective_group.DrawConductorGroupsAutoMode(Me)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Both the global skip flag and this instance's lock must be clear before conductors are
        ''' drawn.
        ''' </summary>
        Protected Overridable Function _condition_to_raise_draw_conductor() As Boolean
            Return Not ElectricalOMCommon.Functions.SkipRaiseDrawConductor AndAlso _no_raise_draw_conductor_lock Is Nothing
        End Function
        ''' <summary>
        ''' Movement uses the same gated path, so locks and the global skip flag also suppress
        ''' redraws during moves.
        ''' </summary>
        Public Overridable Sub RaiseDrawConductorForMovement() Implements Primitives.CircuitOM.RaiseDrawConductorForMovement
            RaiseDrawConductor()
        End Sub

        ''' <summary>
        ''' Runs only when DEBUG is defined. For a switchboard with at least two supplies, during
        ''' turn tracing, it builds a message explaining why drawing was suppressed.
        ''' </summary>
        <System.Diagnostics.Conditional("DEBUG")>
        Private Sub _trace_draw_conductor_while_turning()
            If RootContainer._tracing_turn Then
                Dim _sb As SwitchBoardOM = TryCast(Me, SwitchBoardOM)
                If Not _sb Is Nothing AndAlso _sb.Supplies.Count >= 2 Then
                    If Not _condition_to_raise_draw_conductor() Then
                        Dim _message As String = "not drawn (skipping " & ElectricalOMCommon.Functions.SkipRaiseDrawConductor & ", locked " & (_no_raise_draw_conductor_lock IsNot Nothing) & ")"
                    End If
                End If
            End If
        End Sub

        Public Overridable Sub RaiseDrawConductor() Implements Primitives.CircuitOM.RaiseDrawConductor
            If _condition_to_raise_draw_conductor() Then
                _RaiseDrawConductor()
            End If
        End Sub
        ''' <summary>
        ''' Runs only when DEBUG is defined. It looks at the tree node only when the group is
        ''' untethered or on a different layer from its group, and every exception is swallowed so
        ''' the caller is never disturbed.
        ''' </summary>
        <System.Diagnostics.Conditional("DEBUG")>
        Protected Sub _trace_drawn_while_standing_away()
            Try
                Dim _group As LayoutOM = Group
                Dim different_layer As Boolean = _group IsNot Nothing AndAlso Layer IsNot Nothing AndAlso Layer IsNot _group.Layer
                If Not Untethered AndAlso Not different_layer Then
                    Exit Sub
                End If
                Try
                    If TreeNode IsNot Nothing Then Dim t = TreeNode.Text
                Catch
                End Try
                Dim equal2 As String
                Try
                    equal2 = TreeNode IsNot Nothing AndAlso TreeNode.ExtendedTag Is Me
                Catch
                End Try
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' A layout request goes to the effective group when it shares the layer and layout is not
        ''' suppressed. While layout is suppressed, the request is remembered in
        ''' NeedsRaiseNeedLayout instead.
        ''' </summary>
        Public Overridable Sub RaiseNeedLayout() Implements Primitives.CircuitOM.RaiseNeedLayout
            Dim eff = _effective_group()
            If eff IsNot Nothing AndAlso eff.Layer Is Layer AndAlso Not _no_need_layout Then
                eff._SendForLayout(Me)
            ElseIf _no_need_layout Then
                NeedsRaiseNeedLayout = True
            End If
            ' In manual mode conductors are also redrawn, whether or not layout was sent.
            If IsManualMode Then
                RaiseDrawConductor()
            End If
        End Sub
        Protected Property NeedsRaiseNeedLayout As Boolean Implements GroupOM.NeedsRaiseNeedLayout
            Get
                Return _needs_raise_need_layout
            End Get
            Set(value As Boolean)
                _needs_raise_need_layout = value
            End Set
        End Property

        Protected Property NeedsLayout As Boolean
            Get
                Return _needs_layout
            End Get
            Set(value As Boolean)
                _needs_layout = value
            End Set
        End Property

        ''' <summary>
        ''' FeederSide.One maps to the first flag, and any other side value maps to the second.
        ''' </summary>
        Protected Property NeedsLayout(_side As FeederSide) As Boolean Implements GroupOM.NeedsLayout
            Get
                Select Case _side
                    Case FeederSide.One
                        Return _needs_layout_side_one
                    Case Else
                        Return _needs_layout_side_two
                End Select
            End Get
            Set(value As Boolean)
                Select Case _side
                    Case FeederSide.One
                        _needs_layout_side_one = value
                    Case Else
                        _needs_layout_side_two = value
                End Select
            End Set
        End Property
        ''' <summary>
        ''' Only a caller that finds layout unsuppressed sets the suppression and receives a fresh
        ''' token. Later callers return without that token and leave the existing lock alone.
        ''' </summary>
        Public Function DisableRaiseNeedLayout() As Guid Implements GroupOM.DisableRaiseNeedLayout
            If _no_need_layout_lock Is Nothing Then
                _no_need_layout = True
                _no_need_layout_lock = Guid.NewGuid
                Return _no_need_layout_lock
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Suppression is lifted only with the matching token. Any other Guid is ignored.
        ''' </summary>
        Public Sub EnableRaiseNeedLayout(_guid As Guid) Implements GroupOM.EnableRaiseNeedLayout
            If _no_need_layout_lock IsNot Nothing AndAlso CType(_no_need_layout_lock, Guid).Equals(_guid) Then
                _no_need_layout = False
                _no_need_layout_lock = Nothing
            End If
        End Sub
        Public Property UndergoingReplacement As Boolean Implements Primitives.CircuitOM.UndergoingReplacement
            Get
                Return _undergoing_replacement
            End Get
            Set(value As Boolean)
                _undergoing_replacement = value
            End Set
        End Property
        ''' <summary>
        ''' Each contact-device change snapshots for undo, delegates to the source, refreshes with
        ''' Update and then requests layout. In manual mode that request also redraws conductors.
        ''' </summary>
        Public Overridable Sub InstallContactDevice(device As VDFTypes.Device) Implements Primitives.CircuitOM.InstallContactDevice
            _check_undo()
            _source.InstallContactDeviceFromGroup(device)
            Update()
            RaiseNeedLayout()
        End Sub
        Public Overridable Sub InstallContactDeviceAt(device As VDFTypes.Device, lindex As UInteger) Implements Primitives.CircuitOM.InstallContactDeviceAt
            _check_undo()
            _source.InstallContactDeviceAtFromGroup(device, lindex)
            Update()
            RaiseNeedLayout()
        End Sub
        Public Overridable Sub RemoveContactDeviceAt(lindex As UInteger) Implements Primitives.CircuitOM.RemoveContactDeviceAt
            _check_undo()
            _source.RemoveContactDeviceAtFromGroup(lindex)
            Update()
            RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Each constructor stores a different deferred add handler in _ponce_add, then applies
        ''' Defaults before DefaultSource.
        ''' </summary>
        Public Sub New()
            _ponce_add = New [AddHandler](Sub()
                                              BuildCoordAddHandler()
                                          End Sub)
            Defaults()
            DefaultSource()
        End Sub

        Public Sub New(Doc As Object)
            _ponce_add = New [AddHandler](Sub()
                                              BuildUpstreamAddHandler()
                                          End Sub)
            Defaults()
            DefaultSource()
            ' The document is assigned only after defaults and the default source are in place.
            Document = CType(Doc, MiviTro.Professional.vdObjects.vdDocument)
        End Sub

        Public Sub New(source_kind As String)
            _ponce_add = New [AddHandler](Sub()
                                              BuildRedoAddHandler()
                                          End Sub)
            Defaults()
            DefaultSource()
            ' The source kind is applied after the default source exists.
            SourceKind = source_kind
        End Sub

        ''' <summary>
        ''' Copies state from cp. SetSource must come before the Phase assignment, because Phase
        ''' writes to Source and records undo. Each Box is built anew from cp's, so the copy does
        ''' not hold cp's box objects.
        ''' </summary>
        Protected Sub _default_copy_constructor(cp As BasicGroup(Of SourceType))
            Defaults()
            SetSource(CType(cp.Source.clone(), CircuitOM))
            _source_kind = cp._source_kind
            Phase = cp.Phase
            Bounds = New Box(cp.Bounds)
            _b_no_incomer = New Box(cp._b_no_incomer)
            _b_for_conductors = New Box(cp._b_for_conductors)
            __hidden_for_normal_mode = cp.__hidden_for_normal_mode
            __forced_display = cp.__forced_display
            _small3ph = cp._small3ph
        End Sub

        Public Overridable Sub _add_figures_to_group(_group As MiviTro.Professional.vdPrimaries.vdGroup) Implements Primitives.CircuitOM._add_figures_to_group
        End Sub

        ''' <summary>
        ''' Runs its restore work only once per recent state: the flag is cleared before the root
        ''' container is fetched and figures are re-documented.
        ''' </summary>
        Public Overridable Sub _restore_old_state() Implements Primitives.GroupOM._restore_old_state
            If _is_recent Then
                _is_recent = False
                _obtain_root_container()
                _redocument_figures()
            End If
        End Sub

        Public Sub _add_to_containers() Implements Primitives.GroupOM._add_to_containers
            ' Groups floating for undo are not registered. Otherwise the root container, when one
            ' is found, creates the set collection for this group's layer.
            If Not _floating_for_undo() Then
                Dim root As RootContainer = _obtain_root_container()
                If root IsNot Nothing Then
                    root._create_set_collection(Layer)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The copy constructor gets the replace handler, then performs the shared copy steps.
        ''' </summary>
        Public Sub New(cp As BasicGroup(Of SourceType))
            _ponce_add = New [AddHandler](Sub()
                                              BuildReplaceAddHandler()
                                          End Sub)
            _default_copy_constructor(cp)
        End Sub
    End Class
End Namespace
