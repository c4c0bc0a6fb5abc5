' Extends the extended source-to-group layout with the dynamic behaviour used when devices are
' shifted down. It provides a key-based lock that suspends shifting, helpers that prepare undo
' state before shifting devices or conductors, and re-indexing of child groups after a shift.
' Callers take a key from _disable_shift_down, make their changes, then pass the key to
' _enable_and_perform_shift_down, which releases the lock and runs _shift_down. It also maps a
' tree node's position to a slot index, allowing for three-phase steps, auto-created spare nodes
' and skipped slots, and recomputes the module count from the actual modules.
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements

Namespace Layouts
    Partial Public Class DynamicExtendedSourceToGroup(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New},
                                                ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements Primitives.DynamicOM

#Region "Serialization"
        ''' <summary>
        ''' Only base state is written here, and the deserializing constructor below reads it back
        ''' through the base, so both must change together.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

        'the necessity of shift up it is eliminated

#Region "Initialization, Constructors etc"

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(ByVal source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Sub New(ByVal cp As DynamicExtendedSourceToGroup(Of SourceType, ContainerType))
            MyBase.new(cp)
        End Sub

        ''' <summary>
        ''' Copying is whatever the copy constructor, and through it the base copy constructor,
        ''' does.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM Implements Primitives.ExposedOM.clone
            Return New DynamicExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
        End Function
#End Region

#Region "shift_down algorithm"

#Region "helpers and handlers"
        ''' <summary>
        ''' _check_undo runs before Internal moves the devices down by u, in the same order as in
        ''' _shift_conductors.
        ''' </summary>
        Public Sub _shift_devices(u As UInteger, side As VDFTypes.FeederSide)
            _check_undo()
            Internal._shift_devices_down(u, side)
        End Sub

        Protected Sub _shift_conductors(u As UInteger)
            _check_undo() 'we need this call to avoid memory lost
            ' Figures at u are removed first, then the source conductor is shifted down from u
            ' according to this layout's Phase.
            _remove_conductors_figures(u)
            _shift_down_by_phase(Source._conductor(), u, Phase)
        End Sub

        ''' <summary>
        ''' A new key is created only when no lock is held; a caller arriving while locked gets no
        ''' new key, and only the first key can release the lock.
        ''' </summary>
        Public Function _disable_shift_down() As Guid Implements Primitives.DynamicOM._disable_shift_down
            If _disable_shift_down_guid Is Nothing Then
                _disable_shift_down_guid = Guid.NewGuid
                Return _disable_shift_down_guid
            End If
        End Function

        Public Sub _enable_shift_down(_guid As Guid) Implements Primitives.DynamicOM._enable_shift_down
            If Not _disable_shift_down_guid Is Nothing Then
                ' A key that does not match leaves the lock in place.
                If _guid.Equals(_disable_shift_down_guid) Then
                    _disable_shift_down_guid = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Tells each child group that its slot moved back by _number. With _shift_index 2 and
        ''' _number 3, atoms at 5, 8, 11 and so on report moving to 2, 5, 8. Switchboards and atoms
        ''' that are not groups are skipped.
        ''' </summary>
        Protected Sub _correct_conductor_paddings(_shift_index As UInteger, _number As UInteger)
            'check phase of the shifted down device (the one that replaced the removed one)
            Dim parent As Primitives.LayoutOM
            Dim _index As UInteger
            Dim _index_tmp As UInteger

            For i As Integer = _shift_index + _number To Atoms.Length - 1 Step _number
                parent = TryCast(Atoms(i), Primitives.GroupOM)
                If parent Is Nothing OrElse TryCast(parent, Primitives.SwitchBoardOM) IsNot Nothing Then Continue For
                _index_tmp = i
                _index = _index_tmp - _number
                parent._handle_change_of_index(Me, _index_tmp, _index)
            Next
        End Sub

#End Region


        ''' <summary>
        ''' The lock is released first, and _shift_down is called whether or not the key matched.
        ''' </summary>
        Public Sub _enable_and_perform_shift_down(_lock As Guid) Implements Primitives.DynamicOM._enable_and_perform_shift_down
            _enable_shift_down(_lock)
            _shift_down()
        End Sub

#End Region

#Region "Node - devices handlers"
#End Region

#Region "Fast Positioning and layout"


        ''' <summary>
        ''' Exposes the base _shift_phase, passing both ByRef outputs through to the caller.
        ''' </summary>
        Public Overridable Function _shift_phase_internal(_circuit As Primitives.CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase)
            Return MyBase._shift_phase(_circuit, _single_phase, _phase)
        End Function

        ''' <summary>
        ''' The For bound is evaluated once, so lowering indx inside the loop does not shorten the
        ''' scan. Each auto spare at or before the original index lowers it by one. For example,
        ''' indx 3 with auto spares at 0 and 2 becomes 1.
        ''' </summary>
        Public Sub deductIndexDueToAutoNodes(p As ElectricalOMCommon.db, ByRef indx As Integer)
            For i = 0 To indx
                If TypeOf p.Nodes(i) Is ElectricalOMCommon.spare AndAlso CType(p.Nodes(i), ElectricalOMCommon.spare)._auto_node Then indx -= 1
            Next
        End Sub

        Public Overrides Function _find_real_index_from_node_index(node As ElectricalOMCommon.Tree.TreeNode, parent As ElectricalOMCommon.Tree.TreeNode) As UInteger Implements Primitives.GroupOM._find_real_index_from_node_index
            Dim index As UInteger = parent.Nodes.IndexOf(node)
            Dim An As UInteger
            Dim phaseStep As UInteger
            Dim _counter As Integer

            ' Only switchboard panels at a nonzero index get special handling. A spare occupied by
            ' a switchboard returns that switchboard's position in the parent's position
            ' information, or the entry count if it is not found.
            If index > 0 AndAlso TypeOf parent Is db AndAlso CType(parent, db).isSwitchboard Then
                If TypeOf node Is spare AndAlso CType(node, spare).OccupiedBySwitchboard Then
                    Dim _tmp_index = 0
                    For Each item In parent.Tag._position_information(True)
                        If item._circuit Is CType(node, spare).Switchboard Then
                            Return _tmp_index
                        End If
                        _tmp_index += 1
                    Next
                    Return _tmp_index
                Else
                    deductIndexDueToAutoNodes(CType(parent, db), index)
                End If
            End If

            Dim _phase = element._find_phase(TreeNode)

            If _phase = Phase.RST Then
                phaseStep = 3
            Else
                phaseStep = 1
            End If

            ' Circuits on a transformer/inverter panel step one slot at a time even when the phase
            ' is RST.
            If Not Group Is Nothing AndAlso TypeOf Group Is Primitives.CircuitOM AndAlso Not TryCast(Group, Primitives.CircuitOM).TreeNode Is Nothing AndAlso CType(Group, Primitives.CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit AndAlso CType(CType(Group, Primitives.CircuitOM).TreeNode, db)._TransformerInverter Then
                phaseStep = 1
            End If

            ' _counter counts only slots that are not skipped. With phaseStep = 3, index 1 and a
            ' switchboard alone at 0, An goes 0 -> 3 -> 6 and 6 is returned.
            While _counter <= index
                ' Skipped slots advance An without raising _counter, so a run of skipped slots
                ' never uses up an index.
                If _jump_over(An) Then
                    While _jump_over(An)
                        An += phaseStep
                    End While
                ElseIf _counter = index Then
                    Exit While
                Else
                    An += phaseStep
                    _counter += 1
                End If
            End While

            Return An
        End Function

        Public Sub _increase_ways_value_normally(_switchboard As Primitives.SwitchBoardOM, _side As VDFTypes.FeederSide)
            ' Keeps the base ways increase reachable, since the override below replaces it.
            MyBase._increase_ways_value(_switchboard, _side)
        End Sub

        Public Overrides Sub _increase_ways_value(_switchboard As Primitives.SwitchBoardOM, _side As VDFTypes.FeederSide)
            Dim _db_node = CType(TreeNode, db)
            ' The module count becomes the number of actual modules plus the panel's type value;
            ' for example, 12 modules and a type value of 4 give 16. Labels are then rebuilt to
            ' match.
            Dim v = Atoms.ActualModules.Length
            Dim b = v + _db_node.type
            Modules = b
            _recreate_db_labels()
        End Sub
#End Region
    End Class
End Namespace
