' Lays out a busbar trunking system as a group fed by a source and manages how trunking sections
' are added to it. A section is first drawn as a tentative entity from a picked point, then
' finalized into a real circuit whose tree node is appended under the system's node. The tentative
' orientation, transformation, entity and pending flag are the state shared between those two
' steps, so _place_new_trunk_tentatively must run before _finalize_extension. An alternative
' finalization derives orientation from the system's own coordinate matrix instead of that state.
' Label helpers read the "Section <n>" numbering from section descriptions.
Imports System.Runtime.Serialization
Imports PelmeRa.Groups
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMTools
Imports System.Text.RegularExpressions
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdObjects
Imports CustomVDFObjects

Namespace Layouts

    <Serializable()> _
    Partial Public Class BusBarTrunkingSystem(Of SourceType As {Class, New, FeederOM}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ISerializable
        Implements TrunkingLayout
        Implements BusBarTrunkingSystemOM


        ''' <summary>
        ''' Return the trunk orientation attached to the orientation of the busbar trunking system.
        ''' </summary>
        Protected ReadOnly Property TrunkOrientationDefault() As TrunkOrientation
            Get
                ' The orientation is derived on every read, so it follows any later change to the
                ' system's Orientation.
                Return TrunkingHelpers._orientation_to_trunk_orientation(Orientation)
            End Get
        End Property
        ' End Serialization.

        Public Sub New()
            MyBase.New()

        End Sub


        Public Sub New(ByVal cp As BusBarTrunkingSystem(Of SourceType, ContainerType))
            ' Copy constructor; clone relies on it so the copy keeps both generic arguments.
            MyBase.New(cp)

        End Sub


        ''' <param name="source_kind">TrunkingLayout</param>
        Public Sub New(ByVal source_kind As String)
            ' The source kind string is handed unchanged to the base group.
            MyBase.New(source_kind)

        End Sub

        ''' <summary>
        ''' Clone.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me)
        End Function


        ''' <summary>
        ''' Turns the pending tentative placement into a real section, either newly built or copied
        ''' from _section, and appends its node under this system.
        ''' </summary>
        Public Sub _finalize_extension(Optional _section As CircuitOM = Nothing) Implements BusBarTrunkingSystemOM._finalize_extension
            ' The flag is read before the tentative section is removed, so the decision below
            ' reflects the state on entry.
            Dim _pending As Boolean = _tentative_placement_pending

            _remove_tentative_trunking_section()


            If _pending Then
                Dim _treenode As TreeNode
                Dim _created_section As CircuitOM
                Dim _section_transformation As Matrix
                Dim _created_section_orientation As BusBarTrunkingSectionOM

                ' A new section gets the identity as its base transformation, so only the
                ' tentative transformation positions it.
                If _section Is Nothing Then
                    _created_section = _create_section()
                    _section_transformation = CType(Matrix.Identity.Clone(), Matrix)
                    _treenode = _prepare_new_section_node()

                    'Insert into schematics control.
                    _join_section_with_circuit(_created_section, _treenode)
                    _created_section.AddFigure()

                Else
                    ' An existing section is duplicated through copy_db; the inverse of the copy's
                    ' current ECS matrix cancels its old placement before the tentative
                    ' transformation is applied.
                    _treenode = _obtain_root_container._schematics_control._main.copy_db(_section.TreeNode)
                    _created_section = CType(_treenode.Tag, CircuitOM)
                    _section_transformation = _created_section.Internal.ECSMatrix.GetInvertion()
                End If

                ' The cast requires the created section to also implement BusBarTrunkingSectionOM;
                ' otherwise it throws.
                _created_section_orientation = CType(_created_section, BusBarTrunkingSectionOM)

                'Calculate the transformation and perform it.
                CType(_created_section, LayoutOM).Reorientate(_section_transformation * _tentative_trunk_transformation)
                ' Current and original orientation start equal, both taken from the tentative
                ' placement.
                _created_section_orientation.TrunkOrientation = _tentative_trunk_orientation
                _created_section_orientation.OriginalTrunkOrientation = _tentative_trunk_orientation


                'Insert into treenode tree. 
                TreeNode.Nodes.Add(_treenode)

            Else
                ' Reached when no tentative placement was pending; nothing is created or added to
                ' the tree.
                MessageBox.Show("Trunking extension failed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

            End If

        End Sub


        ''' <summary>
        ''' Creates or reuses a section without using the tentative state; its orientation comes
        ''' from _obtain_trunking_orientation_for_direct_insertion, and the resulting node is
        ''' returned through created_section_treenode.
        ''' </summary>
        Public Sub _finalize_extension_alt(Optional _section As CircuitOM = Nothing,
                                           Optional ByRef created_section_treenode As DistributionBoard = Nothing,
                                           Optional preserve_for_inbetween_insertion As Boolean = False,
                                           Optional force_orientation As Integer = -1) Implements BusBarTrunkingSystemOM._finalize_extension_alt
            Dim _treenode As TreeNode
            Dim _created_section As CircuitOM
            Dim _section_transformation As Matrix
            Dim _created_section_orientation As BusBarTrunkingSectionOM
            Dim _trunking_orientation As TrunkOrientation

            If _section Is Nothing Then
                _created_section = _create_section()
                _section_transformation = CType(Matrix.Identity.Clone(), Matrix)
                _treenode = _prepare_new_section_node()

                ' A board passed in is mirrored onto the fresh node, so the new section takes over
                ' that board's settings.
                If created_section_treenode IsNot Nothing Then
                    'Needed to mirror the backup that preceeded the 'delete'.
                    _treenode._mirror(created_section_treenode)

                End If

                'Insert into schematics control.
                _join_section_with_circuit(_created_section, _treenode)
                _created_section.AddFigure()

            Else

                ' For in-between insertion the section's own node is moved, not copied, and the
                ' last Reorientate argument becomes False.
                If preserve_for_inbetween_insertion Then
                    'Do not duplicate.
                    _treenode = _section.TreeNode

                Else
                    _treenode = _obtain_root_container._schematics_control._main.copy_db(_section.TreeNode)

                End If

                _created_section = CType(_treenode.Tag, CircuitOM)
                ' Inverting the section's current ECS matrix cancels its old placement before the
                ' new one is applied.
                _section_transformation = _created_section.Internal.ECSMatrix.GetInvertion()
            End If

            ' The final matrix is section inverse × system ECS × direct-insertion orientation, so
            ' the section ends up in the system's coordinate frame.
            _created_section_orientation = CType(_created_section, BusBarTrunkingSectionOM)

            'Calculate the transformation and perform it.
            CType(_created_section, LayoutOM).Reorientate(_section_transformation *
                                         Internal.ECSMatrix() *
                                         _obtain_trunking_orientation_for_direct_insertion(_trunking_orientation), True, True, Not preserve_for_inbetween_insertion)

            _created_section_orientation.TrunkOrientation = _trunking_orientation
            _created_section_orientation.OriginalTrunkOrientation = _trunking_orientation

            'Insert into treenode tree. 
            TreeNode.Nodes.Add(_treenode)

            ' Returns the node that was added, letting the caller keep a reference to the inserted
            ' section.
            created_section_treenode = _treenode

        End Sub


        Public ReadOnly Property TentativeTrunkOrientation As TrunkOrientation Implements BusBarTrunkingSystemOM.TentativeTrunkOrientation, Primitives.TrunkingLayout.TentativeTrunkOrientation
            Get
                Return _tentative_trunk_orientation
            End Get
        End Property

        ''' <summary>
        ''' The drawing entity shown while a placement is pending; _place_new_trunk_tentatively
        ''' replaces it on each call.
        ''' </summary>
        Public Property TentativeTrunk As VDFTypes.BusBarTrunkingSection Implements BusBarTrunkingSystemOM.TentativeTrunk, Primitives.TrunkingLayout.TentativeTrunk
            Get
                Return _tentative_trunk
            End Get
            Set(value As VDFTypes.BusBarTrunkingSection)
                _tentative_trunk = value
            End Set
        End Property

        Public Property TentativeTrunkDependents As vdPrimaries.vdGroup Implements TrunkingLayout.TentativeTrunkDependents, Primitives.TrunkingOM.TentativeTrunkDependents
            Get
                Return _tentative_trunk_dependents
            End Get
            Set(value As vdPrimaries.vdGroup)
                _tentative_trunk_dependents = value
            End Set
        End Property


        ''' <summary>
        ''' Draws a preview section near _gp and records the orientation and transformation that
        ''' _finalize_extension later applies.
        ''' </summary>
        Public Sub _place_new_trunk_tentatively(_gp As gPoint) Implements Primitives.TrunkingLayout._place_new_trunk_tentatively, Primitives.BusBarTrunkingSystemOM._place_new_trunk_tentatively
            Dim trunks_available As List(Of TrunkOrientation)

            _check_undo()

            trunks_available = _trunks_available()

            Dim tentative_trunk As New VDFTypes.BusBarTrunkingSection()
            Dim insert_box As Box = Internal._insert_box
            Dim transformation As New Matrix()

            ' Only one preview exists at a time; the previous entity is taken out of the active
            ' layout before a new one is built.
            If _tentative_trunk IsNot Nothing Then
                Document.ActiveLayOut().Entities.RemoveItem(_tentative_trunk)
                _tentative_trunk = Nothing
                _tentative_trunk_transformation = Nothing
            End If

            tentative_trunk.SetUnRegisterDocument(Document)

            tentative_trunk.setDocumentDefaults()

            Dim _section_placement As gPoint = CType(_placement_from_orientation(insert_box), gPoint)
            Dim _trunking_orientation As TrunkOrientation
            Dim _transformation As Matrix
            Dim _moved_placement As gPoint

            ' The picked point is made relative to the section placement derived from the insert
            ' box before it is used to choose an orientation.
            _moved_placement = _gp - _section_placement

            Dim trunk_orientation As TrunkOrientation = TrunkingHelpers._orientation_to_trunk_orientation(Orientation)

            ' The helper picks an orientation and a local matrix from the available trunks; a
            ' False result means no valid placement here.
            If _information_for_tentative_placement(trunks_available,
                                                    trunk_orientation,
                                                    _moved_placement,
                                                    _trunking_orientation,
                                                    _transformation,
                                                    New Func(Of TrunkOrientation,
                                                             TrunkOrientation,
                                                             Matrix,
                                                             Matrix)(AddressOf _section_matrix_from_system_orientation),
                                                    Internal.ECSMatrix()) Then

                _tentative_trunk = tentative_trunk
                _tentative_trunk_orientation = _trunking_orientation
                ' Stored in system coordinates: ECS × local matrix. This is the matrix
                ' _finalize_extension multiplies into the section.
                _tentative_trunk_transformation = Internal.ECSMatrix() * _transformation
                _tentative_placement_pending = True

                Document.ActiveLayOut().Entities.AddItem(tentative_trunk)

                tentative_trunk._resize(7.0)

                tentative_trunk.Transformby(_tentative_trunk_transformation)

                ' The placement offset is added after the transformation, so it is applied in
                ' drawing coordinates.
                _tentative_trunk.Origin += _get_offset_for_placement(insert_box, tentative_trunk, trunk_orientation, _trunking_orientation)

            Else
                ' Any previous preview has already been removed, so a failed attempt leaves no
                ' preview, and a later _finalize_extension shows the error.
                _tentative_placement_pending = False
            End If

        End Sub

        ''' <summary>
        ''' Any layout request re-lays the whole system; where and index are ignored.
        ''' </summary>
        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM, ByVal index As UInteger)
            _perform_layout()
        End Sub


        ''' <summary>
        ''' Empty override: the system does nothing here for the node and index it is given.
        ''' </summary>
        Public Overrides Sub _handle_cpd(node As ElectricalOMCommon.element, index As UInteger)
        End Sub


        ''' <summary>
        ''' Handles the circuit added event raised from the attached container
        ''' </summary>
        Public Overrides Sub CircuitAddedHandler(ByVal u As UInteger, ByVal obj As CircuitOM, ByVal _container As Groups.BasicContainer(Of CircuitOM))
        End Sub


        Public Overridable Overloads Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As Primitives.CircuitOM, ByVal _container As Groups.BasicContainer(Of Primitives.CircuitOM))
            'Do nothing
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_two()
        End Sub

        ''' <summary>
        ''' Create a new treenode to satisfy the need for section tenative for placement set by _place_trunk_tentative().
        ''' </summary>
        Public Function _prepare_new_section_node() As DistributionBoard Implements Primitives.BusBarTrunkingSystemOM._prepare_new_section_node
            ' If the first child is already a trunking section board, the new node mirrors it, so
            ' new sections repeat the existing section settings.
            Dim _db0 As New DistributionBoard

            If TreeNode.Nodes.Count > 0 AndAlso TypeOf TreeNode.Nodes(0) Is DistributionBoard AndAlso CType(TreeNode.Nodes(0), DistributionBoard).BusBarTrunkingSection Then
                _db0._mirror(CType(TreeNode.Nodes(0), DistributionBoard))
                Return _db0
            End If

            ' The system's own node is treated as a DistributionBoard; electrical settings below
            ' are inherited from it.
            Dim _db1 As DistributionBoard = TreeNode

            'Starting of repetitive code similar to the one found in database.init_switchboard()

            _db0.isSwitchboard = True

            _db0.VoltDropSetting = 1

            _db0.BusbarSectionDivLocal = True

            _db0.BusBarTrunkingSection = True

            _db0.useCPD = False

            _db0.use_isolating_switch = False

            _ActiveMain().init_switchboard(_db0)

            ' DC when the system is DC or fed by a DC transformer, unless that transformer is an
            ' inverter; e.g. DC=False, _TransformerDC=True, _TransformerInverter=False gives True.
            _db0.DC = Not _db1._TransformerInverter AndAlso (_db1.DC Or _db1._TransformerDC)
            _db0.CTE = _db1.CTE OrElse _db1._TransformerCTE

            _db0.PremisesSettings = _db1.PremisesSettings.Clone()

            _db0.type = _db1.type

            ' Section defaults are applied last, so they override the values set above.
            _apply_default_section_settings(_db0)

            Return _db0
        End Function


        ''' <summary>
        ''' While not copying, a section is added without layout, its length display is refreshed,
        ''' and only then is the whole system laid out once.
        ''' </summary>
        Public Overrides Sub _AddNode(node As TreeNode)
            If Not Copying Then
                Dim _node As DistributionBoard = TryCast(node, DistributionBoard)
                ' CType throws if the tag is not a section; only a missing tag skips the block.
                Dim _item_section As BusBarTrunkingSectionOM = CType(node.Tag, BusBarTrunkingSectionOM)

                If _item_section IsNot Nothing Then
                    Dim _section As CircuitOM = CType(_item_section, CircuitOM)

                    _AddNoLayout(_section)

                    ' Errors from the length display are ignored so that adding the node still
                    ' completes.
                    Try
                        _node._ShowLength = GlobalData.Options_DefaultShowLength
                        _node._refresh_diagram_for_section_length()

                    Catch ex As Exception

                    End Try

                    Layout()

                    ' Copied sections keep their existing label; only new ones are labelled.
                    If Not CType(_item_section, CircuitOM).Copy Then
                        _label_section(_item_section)
                    End If

                    _post_add_calculations(node)

                End If
            Else
                ' While copying, the base class adds the node.
                MyBase._AddNode(node)
            End If
        End Sub

        ''' <summary>
        ''' Returns the highest "Section &lt;n&gt;" number among _sections, leaving out _new_section
        ''' and its downstream sections; e.g. descriptions "Section 3", "Section 7", "Feeder" give
        ''' 7, and no match at all gives 0.
        ''' </summary>
        Public Function _find_max_label_excluding_sections(_sections As List(Of BusBarTrunkingSectionOM),
                                                           _new_section As GroupOM) As Integer
            Dim _max As Integer = 0
            Dim _max_init As Boolean = True

            Dim _downstream_sections As List(Of BusBarTrunkingSectionOM) = _new_section._obtain_downstream_sections()

            _downstream_sections.Add(_new_section)

            Dim _r As New Regex("Section ([0-9]+)")

            ' The regex finds its first match anywhere in the description, so "Main Section 12"
            ' counts as 12.
            For Each _section As CircuitOM In _sections.Where(Function(_temporary_section As BusBarTrunkingSectionOM) Not _downstream_sections.Contains(_temporary_section))
                Dim _text As String = CType(_section.TreeNode, DistributionBoard).Description
                Dim _match As Match = _r.Match(_text)

                If _match.Success Then
                    Dim _number As String = _match.Groups.Item(1).Value

                    If _max < CInt(_number) OrElse _max_init Then
                        _max = CInt(_number)
                        _max_init = False
                    End If
                End If
            Next

            Return _max
        End Function


        ''' <summary>
        ''' True as soon as any section's description equals the label built by _section_string for
        ''' _index; CompareTo uses culture-sensitive string comparison.
        ''' </summary>
        Public Function _sections_have_label(_index As UInt32, _sections As List(Of BusBarTrunkingSectionOM)) As Boolean
            Dim _item_section As BusBarTrunkingSectionOM

            For Each _item_section In _sections
                If CType((CType(_item_section, CircuitOM)).TreeNode, DistributionBoard).Description.CompareTo(_section_string(_index)) = 0 Then
                    Return True
                End If
            Next

            Return False
        End Function


    End Class

End Namespace
